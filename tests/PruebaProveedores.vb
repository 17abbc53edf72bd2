''' <summary>
''' Proveedores (frmDot_AltaProv, OpePrv): alta, modificación y baja, siguiente clave libre, cuentas
''' MXN/USD/EUR, selecciones, validaciones, consultas y opciones de "Alta". Claves propias 9xxxx.
''' </summary>
Public Class PruebaProveedores
    'Ciudad, zona, grupo, selecciones y cuentas propias de estas pruebas
    Private Shared Sub Catalogos()
        ' Prepara runs first so the connection strings are set before any SQL; each catalog row is
        ' deleted and then inserted again, so a rerun starts from the same data.
        Prepara()
        Valor(modstrCnnBDOpe, "DELETE FROM OpeCiu WHERE OpeCiu_Cve = 'T91'")
        Valor(modstrCnnBDOpe, "INSERT INTO OpeCiu VALUES ('T91', 'CIUDAD PRUEBA', 'ESTADO PRUEBA', 'MX')")
        Valor(modstrCnnBDOpe, "DELETE FROM OpeZon WHERE OpeZon_Cve = '991'")
        Valor(modstrCnnBDOpe, "INSERT INTO OpeZon VALUES ('991', 'ZONA PRUEBA', NULL, NULL)")
        Valor(modstrCnnBDOpe, "DELETE FROM OpeGpo WHERE OpeGpo_Clave = '991'")
        Valor(modstrCnnBDOpe, "INSERT INTO OpeGpo VALUES ('991', 'GRUPO PRUEBA', NULL, 0, '0')")
        ' Selections 001 to 012 are inserted only when missing, because other tests may rely on
        ' rows already there. Format(intI, "000") turns 5 into "005".
        For intI As Integer = 1 To 12
            If Valor(modstrCnnBDOpe, "SELECT COUNT(*) FROM OpeSel WHERE OpeSel_Clave = @p0", Format(intI, "000")) = 0 Then
                Valor(modstrCnnBDOpe, "INSERT INTO OpeSel VALUES (@p0, @p1)", Format(intI, "000"), "SELECCION " & intI)
            End If
        Next
        ' The whole 99 account range is rebuilt. 9901 has three leaf subaccounts for the peso,
        ' dollar and euro cases. 9902 has a subaccount that has its own child, which triggers the
        ' "has subaccounts" rejection, and 9902 0001 0001 is the last-level account that the
        ' catalog lookup fills in.
        Valor(modstrcnnBDCnt, "DELETE FROM CntCat WHERE CntCat_Clave LIKE '99%'")
        ' Each entry holds the key and the name, split on the bar.
        For Each strCta As String In {"9901|PROVEEDORES PRUEBA", "9901 0001|PRV NACIONALES", "9901 0002|PRV DOLARES", "9901 0003|PRV EUROS", "9902|CON SUBCUENTAS", "9902 0001|SUBCUENTA", "9902 0001 0001|ULTIMA"}
            Valor(modstrcnnBDCnt, "INSERT INTO CntCat (CntCat_Clave, CntCat_Nombre) VALUES (@p0, @p1)", strCta.Split("|"c)(0), strCta.Split("|"c)(1))
        Next
    End Sub

    'Formulario con el proveedor nuevo strPrv capturado (nombre, ciudad y cuenta en pesos), listo para grabar
    Private Shared Function Captura(ByVal strPrv As String, Optional ByVal strNom As String = "PROVEEDOR PRUEBA") As frmDot_AltaProv
        Catalogos()
        ' The invoices of strPrv are deleted before the provider, so that a row left by an earlier
        ' run cannot block the later delete or count as a movement.
        Valor(modstrCnnBDOpe, "DELETE FROM OpeFacturas WHERE OpeFacturas_Ope = @p0", strPrv)
        Valor(modstrCnnBDOpe, "DELETE FROM OpePrv WHERE OpePrv_Cve = @p0", strPrv)
        Dim frm As New frmDot_AltaProv
        frm.Show()
        frm.txtPrv.Text = strPrv
        frm.txtNom.Text = strNom
        frm.txtCiu.Text = "T91"
        frm.txtCc1.Text = "9901" : frm.txtCc2.Text = "0001"
        Return frm
    End Function

    ''' <summary>
    ''' The column name is spliced into the text because a parameter cannot name a column. A null
    ''' column comes back as DBNull.Value, which is what the account asserts compare against.
    ''' </summary>
    Private Shared Function Prv(ByVal strCampo As String, ByVal strPrv As String) As Object
        Return Valor(modstrCnnBDOpe, "SELECT " & strCampo & " FROM OpePrv WHERE OpePrv_Cve = @p0", strPrv)
    End Function

    <Fact>
    Public Sub Alta_modificacion_y_baja_con_la_negativa_por_movimientos()
        Prepara()
        ' The highest log number is taken before the test acts, so the final assert counts only
        ' the log rows written here.
        Dim intUlt = CInt(Valor(modstrCnnBDDOT, "SELECT COALESCE(MAX(DotSeguridad_Consecutivo), 0) FROM DotSeguridad"))
        Dim frm = Captura("90001")
        ' Button 10 writes the provider; the asserts that follow read the stored row back.
        Boton(frm, 10)
        Assert.Equal("PROVEEDOR PRUEBA", Prv("OpePrv_Nom", "90001"))
        Assert.Equal("9901 0001", Prv("OpePrv_Cta", "90001"))
        ' After a save the key box is emptied. Typing the key again reloads the record, which is
        ' why the city label is filled on the next line.
        Assert.Equal("", frm.txtPrv.Text)
        frm.txtPrv.Text = "90001"
        Assert.Equal("CIUDAD PRUEBA, ESTADO PRUEBA", frm.lblCiu.Text)
        frm.txtNom.Text = "PROVEEDOR CAMBIADO"
        Boton(frm, 10)
        Assert.Equal("PROVEEDOR CAMBIADO", Prv("OpePrv_Nom", "90001"))
        ' A single invoice for 90001 is enough for the delete to be refused.
        Valor(modstrCnnBDOpe, "INSERT INTO OpeFacturas VALUES ('90001', 'F-1', NULL, 100)")
        frm.txtPrv.Text = "90001"
        Boton(frm, 14)
        Assert.Contains("No se permite la baja de este proveedor", String.Join("|", Mensajes))
        Assert.Equal(1, Valor(modstrCnnBDOpe, "SELECT COUNT(*) FROM OpePrv WHERE OpePrv_Cve = '90001'"))
        Valor(modstrCnnBDOpe, "DELETE FROM OpeFacturas WHERE OpeFacturas_Ope = '90001'")
        Boton(frm, 14)
        Assert.Equal(0, Valor(modstrCnnBDOpe, "SELECT COUNT(*) FROM OpePrv WHERE OpePrv_Cve = '90001'"))
        ' string_agg joins the log types of this provider in number order, so the expected "AMB"
        ' means one entry for each of the add, the change and the delete, in that order, while the
        ' refused delete adds nothing.
        Assert.Equal("AMB", String.Join("", Valor(modstrCnnBDDOT, "SELECT string_agg(DotSeguridad_Tipo, '' ORDER BY DotSeguridad_Consecutivo) FROM DotSeguridad WHERE DotSeguridad_Actividad LIKE '%Proveedor, 90001,%' AND DotSeguridad_Consecutivo > @p0", intUlt)))
    End Sub

    <Fact>
    Public Sub Siguiente_clave_libre_salta_las_usadas_y_abre_la_captura()
        Catalogos()
        ' Key 00001 is made to exist so the menu has to skip at least one used key.
        If Valor(modstrCnnBDOpe, "SELECT COUNT(*) FROM OpePrv WHERE OpePrv_Cve = '00001'") = 0 Then Valor(modstrCnnBDOpe, "INSERT INTO OpePrv (OpePrv_Cve, OpePrv_Nom) VALUES ('00001', 'PRIMERO')")
        Dim intI As Integer = 1
        ' Computes the expected key the same way the menu should: count up from 1 until a key is
        ' unused. If 00001 and 00002 exist, the result is "00003".
        Do While Valor(modstrCnnBDOpe, "SELECT COUNT(*) FROM OpePrv WHERE OpePrv_Cve = @p0", Format(intI, "00000")) > 0
            intI += 1
        Loop
        Dim frm As New frmDot_AltaProv
        frm.Show()
        frm.mnuAsgNumPrv.PerformClick()
        Assert.Equal(Format(intI, "00000"), frm.txtPrv.Text)
        Assert.False(frm.txtPrv.Enabled)
        Assert.True(frm.txtNom.Enabled)
    End Sub

    <Fact>
    Public Sub Cuentas_en_pesos_dolares_y_euros_y_negativas_de_cuenta()
        Dim frm = Captura("90002")
        ' Only euros is checked, so the dollar account and its name are stored empty. String.Join
        ' prints DBNull as an empty string, which gives the leading "||".
        frm.chkEuros.Checked = True
        frm.txtcc1y.Text = "9901" : frm.txtcc2y.Text = "0003"
        Boton(frm, 10)
        'Sin cuenta en dólares, su cuenta y su nombre quedan vacíos
        Assert.Equal("||9901 0003|PRV EUROS", String.Join("|", Prv("OpePrv_Ct2", "90002"), Prv("OpePrv_Ct2Nom", "90002"), Prv("OpePrv_Ct3", "90002"), Prv("OpePrv_Ct3Nom", "90002")))
        frm.txtPrv.Text = "90002"
        Assert.True(frm.chkEuros.Checked)
        Assert.Equal("0003", frm.txtcc2y.Text)
        frm.txtcc2y.Text = "0002"
        Boton(frm, 10)
        Assert.Equal("9901 0002", Prv("OpePrv_Ct3", "90002"))
        frm.txtPrv.Text = "90002"
        ' Checking dollars and saving stores Ct2; the expected DBNull in Ct3 shows that this save
        ' leaves no euro account.
        frm.chkDlls.Checked = True
        frm.txtCc1x.Text = "9901" : frm.txtcc2x.Text = "0002"
        Boton(frm, 10)
        Assert.Equal("9901 0002", Prv("OpePrv_Ct2", "90002"))
        Assert.Equal(DBNull.Value, Prv("OpePrv_Ct3", "90002"))
        'Una cuenta con subcuentas o inexistente no se graba
        frm.txtPrv.Text = "90002"
        frm.txtCc1.Text = "9902" : frm.txtCc2.Text = "0001"
        Boton(frm, 10)
        Assert.Contains("tiene subcuentas", String.Join("|", Mensajes))
        frm.txtCc1.Text = "" : frm.txtCc1.Text = "9903"
        Boton(frm, 10)
        ' The exact message must appear as a whole element of Mensajes. The next assert shows that
        ' neither rejected save touched the stored account.
        Assert.Contains("No existe la cuenta de mayor 9903", Mensajes)
        Assert.Equal("9901 0001", Prv("OpePrv_Cta", "90002"))
        'Al abrir la consulta, el clic en un renglón que no es el primero lo elige
        AlAbrir(Of frmDot_CatCtaDesMay)(Sub(f)
                                            Clic(f.grdCuenta, Enumerable.Range(0, CType(f.grdCuenta.DataSource, DataView).Count).First(Function(intR) f.grdCuenta(intR, 0).ToString = "9901 0002"))
                                            Boton(f, 4)
                                        End Sub)
        frm.mniConCatCta.PerformClick()
        Assert.Equal("9901|0002", frm.txtCc1.Text & "|" & frm.txtCc2.Text)
        'La consulta del catálogo llena la cuenta de último nivel
        AlAbrir(Of frmDot_CatCtaDesMay)(Sub(f)
                                            f.txtCta.Text = "9902 0001 0001"
                                            Boton(f, 4)
                                        End Sub)
        frm.mniConCatCta.PerformClick()
        ' Typing a three-level key in the dialog fills the third segment box and the name label as
        ' well.
        Assert.Equal("9902|0001|0001|ULTIMA", String.Join("|", frm.txtCc1.Text, frm.txtCc2.Text, frm.txtCc3.Text, frm.lblSub2.Text))
        Boton(frm, 10)
        Assert.Equal("9902 0001 0001", Prv("OpePrv_Cta", "90002"))
    End Sub

    <Fact>
    Public Sub Selecciones_de_las_casillas_y_del_dialogo_se_graban_en_el_vector()
        Dim frm = Captura("90003")
        ' CheckBox3 stands for selection 3. The dialog shows it as item index 2, and index 11 is
        ' selection 12.
        frm.CheckBox3.Checked = True
        AlAbrir(Of frmDot_AsignarSel)(Sub(f)
                                          Assert.True(f.lstSel.GetItemChecked(2))
                                          f.lstSel.SetItemChecked(11, True)
                                          Boton(f, 2)
                                      End Sub)
        Boton(frm, 4)
        Assert.True(frm.CheckBox3.Checked)
        Boton(frm, 10)
        ' The vector holds one character per selection, so checks at positions 3 and 12 give
        ' "001000000001".
        Assert.Equal("001000000001", Left(Prv("OpePrv_Sel", "90003"), 12))
        'Tras grabar, la rejilla de selecciones queda vacía: el foco y una tecla en ella no fallan
        frm.grdSel.Focus()
        Oprime(frm, Keys.Home)
        frm.txtPrv.Text = "90003"
        Assert.True(frm.CheckBox3.Checked And frm.CheckBox3.Enabled And Not frm.CheckBox4.Checked)
        ' After the record is reloaded, the grid shows the 10 rows the test expects.
        Assert.Equal(10, CType(frm.grdSel.DataSource, DataView).Count)
    End Sub

    <Fact>
    Public Sub Validaciones_de_nombre_ciudad_y_tipo_de_tercero_extranjero()
        ' The empty name is the first error reported, and no row is written while any error
        ' remains.
        Dim frm = Captura("90004", "")
        Boton(frm, 10)
        Assert.Equal("Este campo requiere información", frm.ErrorProv.GetError(frm.txtNom))
        frm.txtNom.Text = "EXTRANJERO" : frm.txtCiu.Text = "T9Z"
        Boton(frm, 10)
        Assert.Equal("No existe la clave de ciudad", frm.ErrorProv.GetError(frm.txtCiu))
        frm.txtCiu.Text = "T91"
        ' With index 1 in the third-party type, index 1 of the operation type is refused and the
        ' error names "05"; the count on the next line confirms nothing was saved.
        frm.cmbTipTer.SelectedIndex = 1 : frm.cmbTipOpe.SelectedIndex = 1
        Boton(frm, 10)
        Assert.Contains("05", frm.ErrorProv.GetError(frm.cmbTipOpe))
        Assert.Equal(0, Valor(modstrCnnBDOpe, "SELECT COUNT(*) FROM OpePrv WHERE OpePrv_Cve = '90004'"))
        frm.cmbTipOpe.SelectedIndex = 0
        ' Each code fills its label as soon as it is typed. US and 012 come from catalogs these
        ' tests do not seed.
        frm.txtPais.Text = "US" : frm.txtZon.Text = "991" : frm.txtGpo.Text = "991" : frm.txtCveSat.Text = "012"
        Assert.Equal("ESTADOS UNIDOS DE AMERICA|ZONA PRUEBA|GRUPO PRUEBA|BBVA BANCOMER", String.Join("|", frm.lblPais.Text, frm.lblZon.Text, frm.lblGpo.Text, frm.lblCveSat.Text))
        Boton(frm, 10)
        ' Index 1 of the third-party type is stored as "05" and index 0 of the operation type as
        ' "03".
        Assert.Equal("05|03|US|991|991|012", String.Join("|", Prv("OpePrv_Tte", "90004"), Prv("OpePrv_Top", "90004"), Prv("OpePrv_Pai", "90004"), Prv("OpePrv_Zon", "90004"), Prv("OpePrv_Gpo", "90004"), Prv("OpePrv_BcoSat", "90004")))
    End Sub

    <Fact>
    Public Sub Consulta_de_proveedores_filtra_imprime_y_regresa_la_clave_y_la_de_zonas_sin_eleccion_no_cambia_la_zona()
        ' Two providers share the name prefix; only 90006 gets group 991 and selection 5.
        Boton(Captura("90005", "PROVEEDOR CONSULTA 90005"), 10)
        Dim frm = Captura("90006", "PROVEEDOR CONSULTA 90006")
        frm.txtGpo.Text = "991" : frm.CheckBox5.Checked = True
        Boton(frm, 10)
        Dim strRep As String = ""
        Dim strCero As String = ""
        AlAbrir(Of frmDot_ConsultaProveedores)(Sub(f)
                                                   'La selección 0 no filtra
                                                   Try
                                                       ' Selection "0" applies no filter, so the prefix
                                                       ' alone matches 90005 and 90006 and gives "2".
                                                       f.txtSel.Text = "0" : f.txtNombre.Text = "PROVEEDOR CONSULTA 9"
                                                       strCero = CType(f.grdPrv.DataSource, DataView).Count.ToString
                                                   Catch ex As Exception
                                                       strCero = ex.Message
                                                   End Try
                                                   f.txtGpo.Text = "991" : f.txtSel.Text = "005"
                                                   ' The returned handle is stopped after printing, so
                                                   ' the close action does not fire on report windows
                                                   ' opened later.
                                                   Dim tmrRep = AlAbrir(Of frmDot_ImpReportes)(Sub(r) r.Close())
                                                   Boton(f, 6)
                                                   tmrRep.Stop()
                                                   ' With group 991 and selection 005, only 90006
                                                   ' remains, so one row is passed to the report.
                                                   strRep = String.Join("|", modRep, modDataView.Count, modGpo, ModNomGpo, modSel, modNomSel)
                                                   ' Button 4 returns the highlighted key, which
                                                   ' reloads 90006 into the main form.
                                                   Boton(f, 4)
                                               End Sub)
        frm.mncPrv.PerformClick()
        Assert.Equal("90006", frm.txtPrv.Text)
        Assert.Equal("PROVEEDOR CONSULTA 90006", frm.txtNom.Text)
        Assert.Equal("6|1|991|GRUPO PRUEBA|005|SELECCION 5", strRep)
        Assert.Equal("2", strCero)
        ' A zone key is preset, but the dialog is closed without a choice, so the zone box must
        ' stay empty.
        modClaveZon = "991"
        AlAbrir(Of frmDot_ConsultarZonas)(Sub(f) f.Close())
        frm.mnuConZon.PerformClick()
        Assert.Equal("", frm.txtZon.Text)
    End Sub

    <Fact>
    Public Sub Opciones_del_usuario_habilitan_las_altas_del_proveedor()
        Prepara()
        ' The options string is read while the form is shown, so it is restored right after Show
        ' to keep other tests unaffected.
        Dim strOpciones As String = modOpciones
        modOpciones = StrDup(100, "1")
        ' Every option is on except positions 57 and 41; the assert expects exactly two of the
        ' four menus disabled.
        Mid(modOpciones, 57, 1) = "0" : Mid(modOpciones, 41, 1) = "0"
        Dim frm As New frmDot_AltaProv
        frm.Show()
        modOpciones = strOpciones
        Assert.Equal("False|True|True|False", String.Join("|", frm.mnuAltaCtaContab.Enabled, frm.mncAltaCiudades.Enabled, frm.mnuAltGpo.Enabled, frm.mnuAltZon.Enabled))
        Dim bolAbrio As Boolean
        AlAbrir(Of frmDot_AltaCiudades)(Sub(f)
                                            bolAbrio = True
                                            f.Close()
                                        End Sub)
        frm.mncAltaCiudades.PerformClick()
        Assert.True(bolAbrio)
    End Sub
End Class
