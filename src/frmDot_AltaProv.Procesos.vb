Partial Public Class frmDot_AltaProv
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Saves the supplier on screen. It validates the fields and packs the check boxes into
    ''' modVecSel. When staCnx is "1" it also resolves the accounting accounts. It then sends an
    ''' UPDATE when bolExisteRegistro is True and an INSERT otherwise, records the action for
    ''' security and resets the form.
    ''' </summary>
    Private Sub Proceso_grabar()

        If Not ValidaCampos() Then
            Exit Sub
        End If

        ' This must run before either statement is built, because OpePrv_Sel takes its value from
        ' modVecSel.
        Asignar_VecSel()

        If staCnx = "1" Then
            If Not ValidaCtaContab() Then
                Exit Sub
            End If
            ' Each account check leaves its result in strCtaContab and strDesc, and the next check
            ' reuses both. So the main account and name are saved here before the dollar and euro
            ' checks overwrite them.
            strCtaContabX = strCtaContab
            strDescContab = strDesc

            ' Len returns a number used as a Boolean, so any non-empty text counts as True. An
            ' empty dollar box skips the check and stores empty account and name.
            If Len(txtCc1x.Text) Then 'compra en dólares
                If Not ValidaCtaContabX() Then
                    Exit Sub
                End If
                strCtaCompDlls = strCtaContab
                strDescCompDlls = strDesc
            Else
                strCtaCompDlls = ""
                strDescCompDlls = ""
            End If
            ' The main account is restored here because ValidaCtaContabX replaced strCtaContab
            ' with the dollar account.
            strCtaContab = strCtaContabX

            If Len(txtcc1y.Text) Then 'compra en euros
                If Not ValidaCtaContabY() Then
                    Exit Sub
                End If
                strCtaCompEuro = strCtaContab
                strDescCompEuro = strDesc
            Else
                strCtaCompEuro = ""
                strDescCompEuro = ""
            End If
            ' This restores the main account again after the euro check, so OpePrv_Cta receives it
            ' rather than the euro account.
            strCtaContab = strCtaContabX
        Else
            ' Without the accounting connection flag, all six account and name values are written
            ' as empty strings.
            strCtaContab = ""
            strDescContab = ""
            strCtaCompDlls = ""
            strDescCompDlls = ""
            strCtaCompEuro = ""
            strDescCompEuro = ""
        End If
        If staCnx = "1" Then
            strDescX = strDescContab
            ' Mid(x, 1, 100) keeps the first 100 characters, so a 130-character name is stored as
            ' characters 1 to 100. Only the main and dollar names pass through here.
            If Len(strDescX) > 100 Then
                strDescX = Mid(strDescX, 1, 100)
            End If
            strDescContab = strDescX
            strDescX = strDescCompDlls
            If Len(strDescX) > 100 Then
                strDescX = Mid(strDescX, 1, 100)
            End If
            strDescCompDlls = strDescX
        End If

        Try
            ' The text is converted implicitly to an integer, so "30" gives 30. Empty or
            ' non-numeric text throws, and the days fall back to 0.
            intDias = txtDias.Text
        Catch exc As Exception
            intDias = 0
        End Try

        Try
            ' The same fallback applies to the credit amount: text that cannot convert stores 0.
            decCre = txtCre.Text
        Catch exc As Exception
            decCre = 0
        End Try

        strClave = txtPrv.Text.Trim
        Try
            If bolExisteRegistro Then
                ' The supplier is matched on the trimmed key. OpePrv_TabPre and OpePrv_Dsc are
                ' written as 0 on every update.
                strProveedores = "UPDATE OpePrv SET OpePrv_Rfc = " & PreparaStr(txtRfc.Text.Trim) & _
                 " ,OpePrv_Nom = " & PreparaStr(txtNom.Text.Trim) & _
                 " ,OpePrv_Dom = " & PreparaStr(txtDom.Text.Trim) & _
                 " ,OpePrv_Col = " & PreparaStr(txtCol.Text.Trim) & _
                 " ,OpePrv_Ciu = " & PreparaStr(txtCiu.Text.Trim) & _
                 " ,OpePrv_Cp = " & PreparaStr(txtCp.Text.Trim) & _
                 " ,OpePrv_Tel = " & PreparaStr(txtTel.Text.Trim) & _
                 " ,OpePrv_Fax = " & PreparaStr(txtFax.Text.Trim) & _
                 " ,OpePrv_Ema = " & PreparaStr(txtEma.Text.Trim) & _
                 " ,OpePrv_Fol = " & PreparaStr(txtFol.Text.Trim) & _
                 " ,OpePrv_Cur = " & PreparaStr(txtCur.Text.Trim) & _
                 " ,OpePrv_Gpo = " & PreparaStr(txtGpo.Text.Trim) & _
                 " ,OpePrv_Sel = " & PreparaStr(modVecSel) & _
                 " ,OpePrv_Tte = " & PreparaStr(strTipTer) & _
                 " ,OpePrv_Top = " & PreparaStr(strTipOpe) & _
                 " ,OpePrv_Cta = " & PreparaStr(strCtaContab) & _
                 " ,OpePrv_CtaNom = " & PreparaStr(strDescContab) & _
                 " ,OpePrv_Ct2 = " & PreparaStr(strCtaCompDlls) & _
                 " ,OpePrv_Ct2Nom = " & PreparaStr(strDescCompDlls) & _
                 " ,OpePrv_Zon = " & PreparaStr(txtZon.Text.Trim) & _
                 " ,OpePrv_NomCom = " & PreparaStr(txtNomCom.Text.Trim) & _
                 " ,OpePrv_TabPre = " & PreparaStr(0) & _
                 " ,OpePrv_Dsc = " & PreparaStr(0) & _
                 " ,OpePrv_Dia = " & PreparaStr(intDias) & _
                 " ,OpePrv_Cre = " & PreparaStr(decCre) & _
                 " ,OpePrv_Pai = " & PreparaStr(txtPais.Text.Trim) & _
                 " ,OpePrv_Nac = " & PreparaStr(txtNac.Text.Trim) & _
                 " ,OpePrv_CC = " & PreparaStr(txtCC.Text.Trim) & _
                 " ,OpePrv_BcoSat = " & PreparaStr(txtCveSat.Text.Trim) & _
                 " ,OpePrv_CtaBanSat = " & PreparaStr(txtCtaBan.Text.Trim) & _
                 " ,OpePrv_Ct3 = " & PreparaStr(strCtaCompEuro) & _
                 " ,OpePrv_Ct3Nom = " & PreparaStr(strDescCompEuro) & _
                 " WHERE OpePrv_Cve = " & PreparaStr(strClave)
                dapProveedores.UpdateCommand = New SqlClient.SqlCommand(strProveedores, cnnBDOpe)
                ' strDatos receives the statement text just before Actualiza_datos is called.
                ' Insert and delete follow the same order.
                strDatos = strProveedores
                Actualiza_datos()
                ' strTipo and strActividad are read by Registra_seguridad. "M" marks a change, "A"
                ' an addition and "B" a removal.
                strTipo = "M"
                strActividad = "Modificación: Proveedor, " & txtPrv.Text & ", " & txtNom.Text.Trim
                Registra_seguridad()
                Beep()
            Else
                ' No column list is given, so the values must follow the table's column order. An
                ' empty string sits between the bank account and the euro account, a column the
                ' UPDATE never sets.
                strProveedores = "INSERT INTO OpePrv VALUES (" & PreparaStr(strClave) _
                & "," & PreparaStr(txtRfc.Text.Trim) & "," & PreparaStr(txtNom.Text.Trim) & "," & PreparaStr(txtDom.Text.Trim) & "," & PreparaStr(txtCol.Text.Trim) _
                & "," & PreparaStr(txtCiu.Text.Trim) & "," & PreparaStr(txtCp.Text.Trim) & "," & PreparaStr(txtTel.Text.Trim) & "," & PreparaStr(txtFax.Text.Trim) & "," & PreparaStr(txtEma.Text.Trim) & "," & PreparaStr(txtFol.Text.Trim) & "," & PreparaStr(txtCur.Text.Trim) _
                & "," & PreparaStr(txtGpo.Text.Trim) & "," & PreparaStr(modVecSel.Trim) & "," & PreparaStr(strTipTer) & "," & PreparaStr(strTipOpe) & "," & PreparaStr(strCtaContab) & "," & PreparaStr(strDescContab) & "," & PreparaStr(strCtaCompDlls) & "," & PreparaStr(strDescCompDlls) & "," _
                & PreparaStr(txtZon.Text.Trim) & "," & PreparaStr(txtNomCom.Text.Trim) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(intDias) & "," _
                & PreparaStr(decCre) & "," & PreparaStr(txtPais.Text.Trim) & "," & PreparaStr(txtNac.Text.Trim) & "," & PreparaStr(txtCC.Text.Trim) & "," & PreparaStr(txtCveSat.Text.Trim) & "," & PreparaStr(txtCtaBan.Text.Trim) & "," & PreparaStr("") & "," & PreparaStr(strCtaCompEuro) & "," & PreparaStr(strDescCompEuro) & ")"
                dapProveedores.InsertCommand = New SqlClient.SqlCommand(strProveedores, cnnBDOpe)
                strDatos = strProveedores
                Actualiza_datos()
                strTipo = "A"
                strActividad = "Alta: Proveedor, " & txtPrv.Text & ", " & txtNom.Text.Trim
                Registra_seguridad()
                Beep()
            End If
        Catch exc As Exception
            ' Any failure while building or running the statement lands here, and the form is
            ' still reset below.
            MessageBox.Show("Error al grabar cliente: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapProveedores.Dispose()
        End Try

        ' This runs after success or failure, clearing the fields and leaving only the key box
        ' enabled for the next supplier.
        Inicializar_camposTxt()
        ActivarInactivar_controles(False)
        txtPrv.Enabled = True
        txtPrv.Focus()

    End Sub

    ''' <summary>
    ''' This performs the same reset as the end of a save, without touching the database.
    ''' </summary>
    Private Sub Proceso_cancelar()
        Inicializar_camposTxt()
        ActivarInactivar_controles(False)
        txtPrv.Enabled = True
        txtPrv.Focus()
    End Sub


    ''' <summary>
    ''' Exhibe_mensaje with intMensaje = 1 leaves the Yes/No answer in Respuesta. Only Yes deletes,
    ''' and the form is reset either way.
    ''' </summary>
    Private Sub Proceso_borrar()

        intMensaje = 1
        Exhibe_mensaje()

        If Respuesta = MsgBoxResult.Yes Then
            Try
                strProveedores = "DELETE OpePrv WHERE OpePrv_Cve = " & PreparaStr(txtPrv.Text)
                dapProveedores.DeleteCommand = New SqlClient.SqlCommand(strProveedores, cnnBDOpe)
                strDatos = strProveedores
                Actualiza_datos()
                dapProveedores.Dispose()
                strTipo = "B"
                strActividad = "Baja: Proveedor, " & txtPrv.Text & ", " & txtNom.Text.Trim
                Registra_seguridad()
                Beep()
            Catch exc As Exception
                MessageBox.Show("Error al borrar cliente: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapProveedores.Dispose()
            End Try
        End If

        Inicializar_camposTxt()
        ActivarInactivar_controles(False)
        txtPrv.Enabled = True
        txtPrv.Focus()

    End Sub


    ''' <summary>
    ''' This runs once a supplier key is entered. Habilitar_Sel comes after the grid is filled and
    ''' first disables every box, so only the keys listed in vwSel end up enabled.
    ''' </summary>
    Private Sub Proceso_claveProveedor()
        ActivarInactivar_controles(True)
        Leer_Prv()
        Exhibe_grid()
        Habilitar_Sel()
        txtRfc.Focus()
    End Sub

    ''' <summary>
    ''' Looks up the zone key typed in txtZon. The label and bolExisteZon are cleared first, so an
    ''' unknown key or a failed query leaves the label empty and the flag False.
    ''' </summary>
    Private Sub Leer_Zon()

        lblZon.Text = ""
        bolExisteZon = False

        Try
            cnnBDOpeZon.ConnectionString = modstrCnnBDOpe
            cnnBDOpeZon.Open()
            strZon = "SELECT * FROM OpeZon WHERE OpeZon_Cve = @Cve"
            cmdZon = New SqlClient.SqlCommand(strZon, cnnBDOpeZon)
            ' The key is passed as the @Cve parameter rather than pasted into the query text.
            cmdZon.Parameters.AddWithValue("@Cve", txtZon.Text)
            dapZon.SelectCommand = New SqlClient.SqlCommand(strZon, cnnBDOpeZon)
            dapZon.SelectCommand.Parameters.AddWithValue("@Cve", txtZon.Text)
            ' Only the first matching row is read.
            darZon = cmdZon.ExecuteReader

            If darZon.HasRows Then
                If darZon.Read Then
                    ' GetString(1) throws when that column is null or not text. The label is then
                    ' left empty, but the zone still counts as found.
                    Try
                        lblZon.Text = darZon.GetString(1).Trim
                    Catch exc As Exception
                        lblZon.Text = ""
                    End Try
                    bolExisteZon = True
                End If
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            ' cmdZon is checked for Nothing because the failure may happen before it is created,
            ' for example when opening the connection.
            If cmdZon IsNot Nothing Then cmdZon.Dispose()
            dapZon.Dispose()
            If darZon IsNot Nothing Then darZon.Close()
            cnnBDOpeZon.Close()
            cnnBDOpeZon.Dispose()
        End Try

    End Sub

End Class
