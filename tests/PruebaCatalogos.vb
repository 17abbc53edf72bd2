''' <summary>
''' Catálogos: altas de ciudades, grupos, zonas, cuentas y centros de costo, y sus consultas.
''' </summary>
Public Class PruebaCatalogos
    'Oprime una tecla en un control del formulario por su manejador privado
    Private Shared Sub Tecla(ByVal frm As Form, ByVal strManejador As String, ByVal keyTecla As Keys)
        ' Runs the form's private KeyDown handler by name, with the form itself as sender, so no
        ' real key press is needed.
        frm.GetType.GetMethod(strManejador, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, New Object() {frm, New KeyEventArgs(keyTecla)})
    End Sub

    Private Shared Function Bitacora(ByVal strActividad As String) As Integer
        ' Counts log rows with exactly this activity text; the log is never cleaned, so tests
        ' compare with an earlier count or only require more than zero.
        Return Valor(modstrCnnBDDOT, "SELECT COUNT(*) FROM DotSeguridad WHERE DotSeguridad_Actividad = @p0", strActividad)
    End Function

    'Da de alta las cuentas (borra antes las que empiezan como la primera)
    Private Shared Sub Cuentas(ByVal ParamArray strClaves() As String)
        ' The first key acts as the prefix: Cuentas("6601", "6601 0001") deletes every key
        ' starting with 6601 before inserting both, so reruns do not collide with leftovers.
        Valor(modstrcnnBDCnt, "DELETE FROM CntCat WHERE CntCat_Clave LIKE @p0", strClaves(0) & "%")
        For Each strClave As String In strClaves
            ' Each account is named "Cuenta " plus its key and gets 100 zeros as its cost-center
            ' string, both read back by later checks.
            Valor(modstrcnnBDCnt, "INSERT INTO CntCat (CntCat_Clave, CntCat_Nombre, CntCat_Cen) VALUES (@p0, @p1, @p2)", strClave, "Cuenta " & strClave, StrDup(100, "0"))
        Next
    End Sub

    <Fact>
    Public Sub Ciudad_alta_cambio_y_baja()
        Prepara()
        Valor(modstrCnnBDOpe, "DELETE FROM OpeCiu WHERE OpeCiu_Cve = 'C91'")
        ' Baseline taken before any save, since earlier runs leave entries with the same text.
        Dim intBitacora As Integer = Bitacora("Modificación: Ciudad, C91, Tepic, México")
        Dim frm As New frmDot_AltaCiudades
        frm.Show()
        'Enter con la clave vacía la deja para escribirla
        Tecla(frm, "txtClaveCiudad_KeyDown", Keys.Enter)
        Assert.True(frm.txtClaveCiudad.Enabled)
        frm.txtClaveCiudad.Text = "C91"
        frm.cstrNombreCiudad.Text = "Tepic"
        frm.cstrNombreEstado.Text = "Nayarit"
        ' Button 9 saves here, both the new city and, later, the change to it.
        Boton(frm, 9)
        Assert.Equal("Tepic", Valor(modstrCnnBDOpe, "SELECT OpeCiu_Ciu FROM OpeCiu WHERE OpeCiu_Cve = 'C91'"))
        ' Retyping the key reloads the stored city, so the state read back proves the first save.
        frm.txtClaveCiudad.Text = "C91"
        Assert.Equal("Nayarit", frm.cstrNombreEstado.Text)
        frm.cstrNombrePais.Text = "México"
        Boton(frm, 9)
        Assert.Equal("México", Valor(modstrCnnBDOpe, "SELECT OpeCiu_Pai FROM OpeCiu WHERE OpeCiu_Cve = 'C91'"))
        'Con un proveedor en la ciudad no hay baja
        Valor(modstrCnnBDOpe, "DELETE FROM OpePrv WHERE OpePrv_Cve = '79091'; INSERT INTO OpePrv (OpePrv_Cve, OpePrv_Nom, OpePrv_Ciu) VALUES ('79091', 'PROVEEDOR DE TEPIC', 'C91')")
        frm.txtClaveCiudad.Text = "C91"
        ' Button 13 deletes; with a supplier in C91 the city must survive and the refusal is
        ' captured.
        Boton(frm, 13)
        Assert.Equal("Tepic", Valor(modstrCnnBDOpe, "SELECT OpeCiu_Ciu FROM OpeCiu WHERE OpeCiu_Cve = 'C91'"))
        Assert.Contains("Ya está asignado a un proveedor", String.Join("|", Mensajes))
        Valor(modstrCnnBDOpe, "DELETE FROM OpePrv WHERE OpePrv_Cve = '79091'")
        ' Cleared so the final exact comparison sees only what the successful deletion raises.
        Mensajes.Clear()
        Boton(frm, 11)
        frm.txtClaveCiudad.Text = "C91"
        Boton(frm, 13)
        ' ExecuteScalar gives Nothing when no row matches, which is how absence is checked
        ' throughout.
        Assert.Null(Valor(modstrCnnBDOpe, "SELECT OpeCiu_Ciu FROM OpeCiu WHERE OpeCiu_Cve = 'C91'"))
        ' Exactly one new entry over the whole test, though the city was saved twice and deleted.
        Assert.Equal(intBitacora + 1, Bitacora("Modificación: Ciudad, C91, Tepic, México"))
        ' The timer answered this confirmation Yes, and it must be the only message since the
        ' clear.
        Assert.Equal("Desea borrar el registro?", String.Join("|", Mensajes))
    End Sub

    <Fact>
    Public Sub Grupo_alta_y_baja_rechazada_con_insumo()
        Prepara()
        ' Removes the group and the stock item pointing at it, so leftovers cannot block the save
        ' or the final deletion.
        Valor(modstrCnnBDOpe, "DELETE FROM OpeGpo WHERE OpeGpo_Clave = '994'; DELETE FROM OpeStk WHERE OpeStk_Cve = 'INS994'")
        Dim frm As New frmDot_AltaGrupo
        frm.Show()
        frm.txtCve.Text = "994"
        frm.txtDesc.Text = "Refacciones"
        frm.chkCtoVta.Checked = True
        Boton(frm, 8)
        Assert.Equal("1", Valor(modstrCnnBDOpe, "SELECT OpeGpo_Scv FROM OpeGpo WHERE OpeGpo_Clave = '994'"))
        ' A stock item in group 994 must make the deletion refuse.
        Valor(modstrCnnBDOpe, "INSERT INTO OpeStk (OpeStk_Cve, OpeStk_Tip, OpeStk_Gpo) VALUES ('INS994', 'I', '994')")
        frm.txtCve.Text = "994"
        Boton(frm, 12)
        Assert.Contains("Ya que está asignado a un insumo", String.Join("|", Mensajes))
        Assert.NotNull(Valor(modstrCnnBDOpe, "SELECT OpeGpo_Desc FROM OpeGpo WHERE OpeGpo_Clave = '994'"))
        Valor(modstrCnnBDOpe, "DELETE FROM OpeStk WHERE OpeStk_Cve = 'INS994'")
        frm.txtCve.Text = "994"
        Boton(frm, 12)
        Assert.Null(Valor(modstrCnnBDOpe, "SELECT OpeGpo_Desc FROM OpeGpo WHERE OpeGpo_Clave = '994'"))
        ' Only above zero, because earlier runs may have logged the same deletion.
        Assert.True(Bitacora("Baja: Grupo, 994, Refacciones") > 0)
    End Sub

    <Fact>
    Public Sub Zona_alta_con_cuenta_y_baja_rechazada_con_proveedor()
        Prepara()
        Valor(modstrCnnBDOpe, "DELETE FROM OpeZon WHERE OpeZon_Cve = '994'; DELETE FROM OpePrv WHERE OpePrv_Cve = 'Z9940'")
        ' Creates the account that the two segments typed below name.
        Cuentas("6601", "6601 0001")
        Dim frm As New frmDot_AltaZona
        frm.Show()
        frm.txtCve.Text = "994"
        frm.txtDesc.Text = "Norte"
        frm.txtCc1.Text = "6601"
        frm.txtCc2.Text = "0001"
        Boton(frm, 8)
        ' The zone keeps the full account key and that account's name as Cuentas built it.
        Assert.Equal("6601 0001 Cuenta 6601 0001", Valor(modstrCnnBDOpe, "SELECT OpeZon_Cta || ' ' || OpeZon_Nom FROM OpeZon WHERE OpeZon_Cve = '994'"))
        Valor(modstrCnnBDOpe, "INSERT INTO OpePrv (OpePrv_Cve, OpePrv_Zon) VALUES ('Z9940', '994')")
        frm.txtCve.Text = "994"
        Boton(frm, 12)
        Assert.Contains("Ya que está asignada a un proveedor", String.Join("|", Mensajes))
        Assert.NotNull(Valor(modstrCnnBDOpe, "SELECT OpeZon_Des FROM OpeZon WHERE OpeZon_Cve = '994'"))
        Valor(modstrCnnBDOpe, "DELETE FROM OpePrv WHERE OpePrv_Cve = 'Z9940'")
        'La alta de cuentas desde la zona depende de la opción 52 del usuario
        Assert.True(frm.mnuAltCtaContab.Enabled)
        ' Every option "1" except position 52 (Mid counts from 1) isolates the one option under
        ' test.
        modOpciones = StrDup(100, "1")
        Mid(modOpciones, 52, 1) = "0"
        Dim frmSinOpcion As New frmDot_AltaZona
        frmSinOpcion.Show()
        ' Options are reread with the form already open, and its menu is expected to follow them.
        Leer_Opciones()
        Assert.False(frmSinOpcion.mnuAltCtaContab.Enabled)
    End Sub

    <Fact>
    Public Sub Centro_de_costo_alta_y_baja()
        Prepara()
        Valor(modstrcnnBDCnt, "DELETE FROM CntCec WHERE CntCec_Clave = '091'")
        Dim frm As New frmDot_AltaCenCosto
        frm.Show()
        frm.txtCve.Text = "091"
        frm.txtDesc.Text = "Almacén"
        Boton(frm, 8)
        Assert.Equal("Almacén", Valor(modstrcnnBDCnt, "SELECT CntCec_Nombre FROM CntCec WHERE CntCec_Clave = '091'"))
        ' Retyping the key reloads the stored center, shown by its description.
        frm.txtCve.Text = "091"
        Assert.Equal("Almacén", frm.txtDesc.Text)
        Boton(frm, 12)
        Assert.Null(Valor(modstrcnnBDCnt, "SELECT CntCec_Nombre FROM CntCec WHERE CntCec_Clave = '091'"))
        Assert.True(Bitacora("Baja: Centro de costo, 091, Almacén") > 0)
    End Sub

    <Fact>
    Public Sub Cuenta_alta_con_centros_de_costo_y_bajas_rechazadas()
        Prepara()
        ' 5 and 55 are the upper levels 5501 needs; the last step shows that a missing level
        ' blocks it.
        Cuentas("5", "55")
        ' Clears cardex rows under 55 and the three centers the next statement recreates.
        Valor(modstrcnnBDCnt, "DELETE FROM CntCdx WHERE CntCdx_Cta LIKE '55%'; DELETE FROM CntCec WHERE CntCec_Clave IN ('002', '003', '012')")
        Valor(modstrcnnBDCnt, "INSERT INTO CntCec VALUES ('002', 'Ventas'), ('003', 'Compras'), ('012', 'Planta')")
        Dim frm As New frmDot_AltaCtaContab
        frm.Show()
        'Con el 003 marcado se borra en el alta de centros de costo: el clic en el que queda no falla
        Clic(frm.grdCen, 1)
        ' Queued before button 17 opens the cost-center form, which blocks until this action
        ' deletes 003 and closes it.
        AlAbrir(Of frmDot_AltaCenCosto)(Sub(f)
                                            f.txtCve.Text = "003"
                                            Boton(f, 12)
                                            f.Close()
                                        End Sub)
        Boton(frm, 17)
        Assert.Equal(1, CType(frm.grdCen.DataSource, DataView).Count)
        Clic(frm.grdCen, 0)
        Mensajes.Clear() 'La confirmación del borrado
        frm.txtCc1.Text = "5501"
        ' Enter in the second segment with only 5501 typed takes that account for editing.
        Tecla(frm, "txtCc2_KeyDown", Keys.Enter)
        'Centros de costo: el 2 en las casillas de la cuenta y el 12 en la asignación
        frm.CheckBox2.Checked = True
        ' Queued before button 19 opens the assignment; center 012 is found by text, checked and
        ' accepted.
        AlAbrir(Of frmDot_AsignarCec)(Sub(f)
                                          f.lstCec.SetItemChecked(f.lstCec.FindString("012"), True)
                                          Boton(f, 1)
                                      End Sub)
        Boton(frm, 19)
        'El código SAT se elige en su consulta, desde el menú del clic derecho
        AlAbrir(Of frmDot_ConsultarCatSat)(Sub(f)
                                               'Un clic en la rejilla vacía no falla
                                               f.txtNombre.Text = "ZZZ"
                                               ' ZZZ leaves the grid empty, and Clic without a row
                                               ' aims at its middle.
                                               Clic(f.grdConc)
                                               f.txtNombre.Text = "Bancos nac"
                                               Dim davSat As DataView = f.grdConc.DataSource
                                               ' If several rows had code 102.01, the last would
                                               ' stay current.
                                               For intI As Integer = 0 To davSat.Count - 1
                                                   If davSat(intI)("aCve").ToString = "102.01" Then f.grdConc.CurrentRowIndex = intI
                                               Next
                                               Boton(f, 4)
                                               If f.Visible Then f.Close()
                                           End Sub)
        ' Opens the strip through WM_CONTEXTMENU; its item then opens the queued SAT query.
        ClicDerecho(frm.txtCodAgr)
        Assert.True(frm.cmsCatSat.Visible)
        frm.ConCatSat.PerformClick()
        frm.txtDesc.Text = "Bancos"
        frm.cmbNat.SelectedIndex = 1
        Boton(frm, 8)
        ' Name, type 0, nature 1 from the second list entry, code 102.01 and uuid flag N, joined
        ' by spaces.
        Assert.Equal("Bancos 0 1 102.01 N", Valor(modstrcnnBDCnt, "SELECT CntCat_Nombre || ' ' || CntCat_Tip || ' ' || CntCat_Nat || ' ' || CntCat_CodAgr || ' ' || CntCat_Uuid FROM CntCat WHERE CntCat_Clave = '5501'"))
        ' Each center marks the character at its number: checkbox 2 sets character 2 and center
        ' 012 character 12, giving 010000000001.
        Assert.Equal("010000000001", Valor(modstrcnnBDCnt, "SELECT left(CntCat_Cen, 12) FROM CntCat WHERE CntCat_Clave = '5501'"))
        frm.txtCc1.Text = "5501"
        frm.txtCc2.Text = "0001"
        Tecla(frm, "txtCc3_KeyDown", Keys.Enter)
        frm.txtCodAgr.Text = "102.01"
        frm.txtDesc.Text = "Banco uno"
        Boton(frm, 8)
        Assert.Equal("Banco uno", Valor(modstrcnnBDCnt, "SELECT CntCat_Nombre FROM CntCat WHERE CntCat_Clave = '5501 0001'"))
        Assert.Empty(Mensajes)
        frm.txtCc1.Text = "5501"
        Tecla(frm, "txtCc2_KeyDown", Keys.Enter)
        ' Deleting 5501 is refused because 5501 0001 lies below it.
        Boton(frm, 12)
        Assert.Contains("Tiene subcuentas", String.Join("|", Mensajes))
        Valor(modstrcnnBDCnt, "INSERT INTO CntCdx (CntCdx_Cta, CntCdx_Car) VALUES ('5501 0001', 10)")
        frm.txtCc1.Text = "5501"
        frm.txtCc2.Text = "0001"
        Tecla(frm, "txtCc3_KeyDown", Keys.Enter)
        Boton(frm, 12)
        Assert.Contains("Tiene movimientos en cardex", String.Join("|", Mensajes))
        ' Both accounts survive; the count comes back as a Long, hence 2L.
        Assert.Equal(2L, Valor(modstrcnnBDCnt, "SELECT COUNT(*) FROM CntCat WHERE CntCat_Clave LIKE '5501%'"))
        'Sin la cuenta del nivel superior no hay alta
        frm.txtCc1.Text = "5601"
        ' Only keys under 5 and 55 exist, so 5601 lacks its upper level.
        Tecla(frm, "txtCc2_KeyDown", Keys.Enter)
        Assert.Contains("No existe la estructura jerárquica", String.Join("|", Mensajes))
    End Sub

    <Fact>
    Public Sub Cuenta_copia_codigo_sat_naturaleza_tipo_y_uuid_a_sus_niveles_inferiores()
        Prepara()
        ' 7702 is a sibling that must stay untouched.
        Cuentas("7", "77", "7701", "7701 0001", "7701 0001 0001", "7702")
        Dim frm As New frmDot_AltaCtaContab
        frm.Show()
        frm.txtCc1.Text = "7701"
        Tecla(frm, "txtCc2_KeyDown", Keys.Enter)
        frm.txtCodAgr.Text = "201.01"
        frm.cmbTip.SelectedIndex = 1
        frm.cmbNat.SelectedIndex = 1
        frm.cmbStaUuid.SelectedIndex = 1
        ' Together the two buttons must leave code, type, nature and uuid status on 7701 and every
        ' key below it.
        frm.btnGrabarNivInf.PerformClick()
        frm.btnGrabarNivInfUuid.PerformClick()
        ' Coalesce shows unset fields as dashes, so 7702 reading "- - - -" proves the copy stayed
        ' in 7701's branch; LIKE '770%' leaves out 7 and 77.
        Assert.Equal("7701 201.01 1 1 S,7701 0001 201.01 1 1 S,7701 0001 0001 201.01 1 1 S,7702 - - - -",
                     Valor(modstrcnnBDCnt, "SELECT string_agg(CntCat_Clave || ' ' || coalesce(CntCat_CodAgr, '-') || ' ' || coalesce(CntCat_Tip, '-') || ' ' || coalesce(CntCat_Nat, '-') || ' ' || coalesce(CntCat_Uuid, '-'), ',' ORDER BY CntCat_Clave) FROM CntCat WHERE CntCat_Clave LIKE '770%'"))
    End Sub
End Class
