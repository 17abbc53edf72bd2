' Looks up and validates ledger account codes typed as four 4-digit segments, for three account
' sets on the supplier form: the main set (txtCc*), a set ending in x that is loaded from
' strCtaCompDlls, and a set ending in y that is loaded from strCtaCompEuro. Segment handlers and
' the Exhibe_* routines build a space-separated code, set strNomCta, call Leer_NomCta and then
' read the account name back from the shared strCtaM123. ValidaCtaContab* run the lookup for each
' level present and then reject codes that still have sub-accounts. The file also tests the
' accounting database connection, enables menu items from a permission string, and checks a SAT
' bank key against the operations database.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmDot_AltaProv
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the name of the major segment in lblMayor. strNomCta must be set before Leer_NomCta is
    ''' called, and strCtaM123 is read after it. An empty result clears the label, because in VB a
    ''' string compared with Nothing equals "".
    ''' </summary>
    Private Sub Exhibe_Mayor()
        strCtaContab = txtCc1.Text
        strNomCta = "EXEC sp_NomMayor " & PreparaStr(strCtaContab)
        Leer_NomCta()
        If Not (strCtaM123 = Nothing) Then
            lblMayor.Text = strCtaM123.Trim
        Else
            lblMayor.Text = ""
        End If
    End Sub

    Private Sub Exhibe_Sub1()
        ' Levels are joined with single spaces, so two segments give a 9-character code such as
        ' "1101 0001". The Sub2 and Sub3 variants extend this to 14 and 19 characters.
        strCtaContab = txtCc1.Text & " " & txtCc2.Text
        strNomCta = "EXEC sp_NomSub " & PreparaStr(strCtaContab)
        Leer_NomCta()
        If Not (strCtaM123 = Nothing) Then
            lblSub1.Text = strCtaM123.Trim
        Else
            lblSub1.Text = ""
        End If
    End Sub

    Private Sub Exhibe_Sub2()
        strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text
        strNomCta = "EXEC sp_NomSubSub " & PreparaStr(strCtaContab)
        Leer_NomCta()
        If Not (strCtaM123 = Nothing) Then
            lblSub2.Text = strCtaM123.Trim
        Else
            lblSub2.Text = ""
        End If
    End Sub

    Private Sub Exhibe_Sub3()
        strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text & " " & txtCc4.Text
        strNomCta = "EXEC sp_NomSubSubSub " & PreparaStr(strCtaContab)
        Leer_NomCta()
        ' Same test as the other levels, written as a single-line If.
        If Not (strCtaM123 = Nothing) Then lblSub3.Text = strCtaM123.Trim Else lblSub3.Text = ""
    End Sub

    ''' <summary>
    ''' The x routines mirror the ones above for the second account set and write to the x labels.
    ''' </summary>
    Private Sub Exhibe_Mayorx()
        strCtaContab = txtCc1x.Text
        strNomCta = "EXEC sp_NomMayor " & PreparaStr(strCtaContab)
        Leer_NomCta()
        If Not (strCtaM123 = Nothing) Then
            lblMayorx.Text = strCtaM123.Trim
        Else
            lblMayorx.Text = ""
        End If
    End Sub

    Private Sub Exhibe_Sub1x()
        strCtaContab = txtCc1x.Text & " " & txtcc2x.Text
        strNomCta = "EXEC sp_NomSub " & PreparaStr(strCtaContab)
        Leer_NomCta()

        If Not (strCtaM123 = Nothing) Then
            lblSub1x.Text = strCtaM123.Trim
        Else
            lblSub1x.Text = ""
        End If
    End Sub

    Private Sub Exhibe_Sub2x()
        strCtaContab = txtCc1x.Text & " " & txtcc2x.Text & " " & txtcc3x.Text
        strNomCta = "EXEC sp_NomSubSub " & PreparaStr(strCtaContab)
        Leer_NomCta()
        If Not (strCtaM123 = Nothing) Then
            lblSub2x.Text = strCtaM123.Trim
        Else
            lblSub2x.Text = ""
        End If
    End Sub

    Private Sub Exhibe_Sub3x()
        strCtaContab = txtCc1x.Text & " " & txtcc2x.Text & " " & txtcc3x.Text & " " & txtcc4x.Text
        strNomCta = "EXEC sp_NomSubSubSub " & PreparaStr(strCtaContab)
        Leer_NomCta()
        If Not (strCtaM123 = Nothing) Then
            lblSub3x.Text = strCtaM123.Trim
        Else
            lblSub3x.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' The four boxes are joined with spaces and trimmed, so empty trailing segments drop out:
    ''' "1101 0001  " becomes "1101 0001" (length 9), and only two levels are looked up. Each
    ''' Exhibe_* call overwrites strCtaM123, so the test below sees the result of the deepest level.
    ''' </summary>
    Private Function ValidaCtaContab() As Boolean
        strCtaContab = (txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text & " " & txtCc4.Text).Trim
        Select Case Len(strCtaContab)
            Case 4
                Exhibe_Mayor()
            Case 9
                Exhibe_Mayor()
                Exhibe_Sub1()
            Case 14
                Exhibe_Mayor()
                Exhibe_Sub1()
                Exhibe_Sub2()
            Case 19
                Exhibe_Mayor()
                Exhibe_Sub1()
                Exhibe_Sub2()
                Exhibe_Sub3()
            ' Any other length is rejected by clearing strCtaM123. A gap in the middle gives such
            ' a length: "1101  0002" has 10 characters.
            Case Else
                strCtaM123 = ""
        End Select
        ' Nothing also matches an empty string here, so an unknown name and the Case Else path
        ' both end in this error.
        If strCtaM123 = Nothing Then
            MessageBox.Show("No existe la cuenta contable " & strCtaContab, _
             "Cuenta contable no autorizada", _
              MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Else
            ' bolExisteNivInf and strDesc are read right after Verifica_Cc. Only an account
            ' without lower levels returns True.
            Verifica_Cc()
            If bolExisteNivInf = True Then
                MessageBox.Show("Sólo se permiten cuentas contables de último nivel." & Chr(13) & _
                "La cuenta " & Chr(13) & strCtaContab & " " & strDesc & Chr(13) & _
                "tiene subcuentas. ", _
                 "Cuenta contable no autorizada", _
                 MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            Else
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Applies the same length and sub-account rules to the x boxes, using Verifica_Ccx.
    ''' </summary>
    Private Function ValidaCtaContabX() As Boolean
        strCtaContab = (txtCc1x.Text & " " & txtcc2x.Text & " " & txtcc3x.Text & " " & txtcc4x.Text).Trim
        Select Case Len(strCtaContab)
            Case 4
                Exhibe_Mayorx()
            Case 9
                Exhibe_Mayorx()
                Exhibe_Sub1x()
            Case 14
                Exhibe_Mayorx()
                Exhibe_Sub1x()
                Exhibe_Sub2x()
            Case 19
                Exhibe_Mayorx()
                Exhibe_Sub1x()
                Exhibe_Sub2x()
                Exhibe_Sub3x()
            Case Else
                strCtaM123 = ""
        End Select
        If strCtaM123 = Nothing Then
            MessageBox.Show("No existe la cuenta contable " & strCtaContab, _
             "Cuenta contable no autorizada", _
              MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Else
            Verifica_Ccx()
            If bolExisteNivInf = True Then
                MessageBox.Show("Sólo se permiten cuentas contables de último nivel." & Chr(13) & _
                "La cuenta " & Chr(13) & strCtaContab & " " & strDesc & Chr(13) & _
                "tiene subcuentas. ", _
                 "Cuenta contable no autorizada", _
                 MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            Else
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Applies the same rules to the y boxes, using the y lookup routines and Verifica_Ccy.
    ''' </summary>
    Private Function ValidaCtaContabY() As Boolean
        strCtaContab = (txtcc1y.Text & " " & txtcc2y.Text & " " & txtcc3y.Text & " " & txtcc4y.Text).Trim
        Select Case Len(strCtaContab)
            Case 4
                Exhibe_Mayory()
            Case 9
                Exhibe_Mayory()
                Exhibe_Sub1y()
            Case 14
                Exhibe_Mayory()
                Exhibe_Sub1y()
                Exhibe_Sub2y()
            Case 19
                Exhibe_Mayory()
                Exhibe_Sub1y()
                Exhibe_Sub2y()
                Exhibe_Sub3y()
            Case Else
                strCtaM123 = ""
        End Select
        If strCtaM123 = Nothing Then
            MessageBox.Show("No existe la cuenta contable " & strCtaContab, _
             "Cuenta contable no autorizada", _
              MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Else
            Verifica_Ccy()
            If bolExisteNivInf = True Then
                MessageBox.Show("Sólo se permiten cuentas contables de último nivel." & Chr(13) & _
                "La cuenta " & Chr(13) & strCtaContab & " " & strDesc & Chr(13) & _
                "tiene subcuentas. ", _
                 "Cuenta contable no autorizada", _
                 MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            Else
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Splits the stored main account back into the boxes. Segments start at characters 1, 6, 11
    ''' and 16, which skips the separating spaces: "1101 0001 0002" (length 14) fills three boxes. A
    ''' length other than 4, 9, 14 or 19 leaves every box empty.
    ''' </summary>
    Private Sub Exhibe_CtaContab()
        ' strCtaContabX is a scratch copy. The trimmed value is written back to strCtaContab at
        ' the end.
        strCtaContabX = strCtaContab.Trim
        txtCc1.Text = ""
        txtCc2.Text = ""
        txtCc3.Text = ""
        txtCc4.Text = ""
        Inicializa_MensajeCuenta()
        Select Case Len(strCtaContabX)
            Case 4
                txtCc1.Text = Mid(strCtaContabX, 1, 4)
            Case 9
                txtCc1.Text = Mid(strCtaContabX, 1, 4)
                txtCc2.Text = Mid(strCtaContabX, 6, 4)
            Case 14
                txtCc1.Text = Mid(strCtaContabX, 1, 4)
                txtCc2.Text = Mid(strCtaContabX, 6, 4)
                txtCc3.Text = Mid(strCtaContabX, 11, 4)
            Case 19
                txtCc1.Text = Mid(strCtaContabX, 1, 4)
                txtCc2.Text = Mid(strCtaContabX, 6, 4)
                txtCc3.Text = Mid(strCtaContabX, 11, 4)
                txtCc4.Text = Mid(strCtaContabX, 16, 4)
        End Select
        strCtaContab = strCtaContabX
    End Sub

    ''' <summary>
    ''' Splits the x account the same way, taking it from strCtaCompDlls and storing it back
    ''' trimmed.
    ''' </summary>
    Private Sub Exhibe_CtaComp()
        strCtaContabX = strCtaCompDlls.Trim
        txtCc1x.Text = ""
        txtcc2x.Text = ""
        txtcc3x.Text = ""
        txtcc4x.Text = ""
        Inicializa_MensajeCuentax()
        Select Case Len(strCtaContabX)
            Case 4
                txtCc1x.Text = Mid(strCtaContabX, 1, 4)
            Case 9
                txtCc1x.Text = Mid(strCtaContabX, 1, 4)
                txtcc2x.Text = Mid(strCtaContabX, 6, 4)
            Case 14
                txtCc1x.Text = Mid(strCtaContabX, 1, 4)
                txtcc2x.Text = Mid(strCtaContabX, 6, 4)
                txtcc3x.Text = Mid(strCtaContabX, 11, 4)
            Case 19
                txtCc1x.Text = Mid(strCtaContabX, 1, 4)
                txtcc2x.Text = Mid(strCtaContabX, 6, 4)
                txtcc3x.Text = Mid(strCtaContabX, 11, 4)
                txtcc4x.Text = Mid(strCtaContabX, 16, 4)
        End Select
        strCtaCompDlls = strCtaContabX
    End Sub

    ''' <summary>
    ''' Splits the y account the same way, from strCtaCompEuro. Filling a y box up to its MaxLength
    ''' raises that box's TextChanged handler below, which looks up the name for that level and
    ''' moves focus.
    ''' </summary>
    Private Sub Exhibe_CtaCompEuro()
        strCtaContabX = strCtaCompEuro.Trim
        txtcc1y.Text = ""
        txtcc2y.Text = ""
        txtcc3y.Text = ""
        txtcc4y.Text = ""
        Inicializa_MensajeCuentax()
        Select Case Len(strCtaContabX)
            Case 4
                txtcc1y.Text = Mid(strCtaContabX, 1, 4)
            Case 9
                txtcc1y.Text = Mid(strCtaContabX, 1, 4)
                txtcc2y.Text = Mid(strCtaContabX, 6, 4)
            Case 14
                txtcc1y.Text = Mid(strCtaContabX, 1, 4)
                txtcc2y.Text = Mid(strCtaContabX, 6, 4)
                txtcc3y.Text = Mid(strCtaContabX, 11, 4)
            Case 19
                txtcc1y.Text = Mid(strCtaContabX, 1, 4)
                txtcc2y.Text = Mid(strCtaContabX, 6, 4)
                txtcc3y.Text = Mid(strCtaContabX, 11, 4)
                txtcc4y.Text = Mid(strCtaContabX, 16, 4)
        End Select
        strCtaCompEuro = strCtaContabX
    End Sub

    ''' <summary>
    ''' Returns "" when the accounting database opens, or the exception message when it does not.
    ''' The connection is closed and disposed in Finally, so it is only opened as a test. If the
    ''' connection is already open, nothing is tried and "" is returned.
    ''' </summary>
    Public Function PruebaConexion_BDCnt(Optional ByVal UserName$ = "", Optional ByVal Password$ = "", Optional ByVal DataSource$ = "") As String
        If cnnBDCnt.State <> ConnectionState.Open Then
            Try
                cnnBDCnt.ConnectionString = modstrcnnBDCnt
                cnnBDCnt.Open()
                ' Finally still runs after this Return, so a successful test also closes the
                ' connection.
                Return ""
            Catch ex As Exception
                Return ex.Message
            Finally
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Fills ctrlMenu slots 1 to 4. It must run before Autoriza_Opciones, which indexes ctrlMenu
    ''' with the same numbers.
    ''' </summary>
    Private Sub Carga_controles()
        ctrlMenu(1) = mnuAltaCtaContab
        ctrlMenu(2) = mncAltaCiudades
        ctrlMenu(3) = mnuAltGpo
        ctrlMenu(4) = mnuAltZon
    End Sub

    ''' <summary>
    ''' For each menu slot, sets intAut to a position in the modOpciones permission string and calls
    ''' Autoriza_opcion. Both routines read the shared intJ and intAut. Slots above 4 match no Case
    ''' and are left unchanged.
    ''' </summary>
    Private Sub Autoriza_Opciones()
        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1
                    intAut = 57
                    Autoriza_opcion()
                Case 2
                    intAut = 6
                    Autoriza_opcion()
                Case 3
                    intAut = 8
                    Autoriza_opcion()
                Case 4
                    intAut = 41
                    Autoriza_opcion()
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Enables menu slot intJ only when character intAut of modOpciones is "1". Any other character
    ''' disables it, and so does a position past the end of the string, where Mid returns "".
    ''' </summary>
    Private Sub Autoriza_opcion()
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Sets the status label, the tooltip, staCnx and modIntCnx from the connection test. Character
    ''' 10 of modVecCom can then override the status.
    ''' </summary>
    Private Sub Conexion_a_Contabilidad()
        If PruebaConexion_BDCnt() <> "" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada.  " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & "Sin conexión a la Base de Datos.")
            staCnx = "0"
            modIntCnx = 0
        Else
            lblMsgBD.ForeColor = Color.Blue
            lblMsgBD.Text = "Interfase a Contabilidad Activada.  " & modstrBDCnt & " con conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Activada." & Chr(13) & "Con conexión a la Base de Datos.")
            staCnx = "1"
            modIntCnx = 1
        End If
        ' A "0" here forces staCnx to "0" and a red label even when the connection succeeded.
        ' modIntCnx keeps the result of the test.
        If Mid(modVecCom, 10, 1) = "0" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada. m " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & "La conexión a la Base de Datos está " & Chr(13) & "inactivada en forma manual." & Chr(13) & "Opción en parámetros.")
            staCnx = "0"
        End If
        ' modStaCnx receives the final status, after the override.
        modStaCnx = staCnx
    End Sub

    ''' <summary>
    ''' Enter or Down pads a non-empty key with leading zeros to three digits ("7" becomes "007")
    ''' and moves to txtNom. An empty key keeps focus here.
    ''' </summary>
    Private Sub txtCveSat_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCveSat.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCveSat.Text) <> 0 Then
                txtCveSat.Text = StrDup(3 - Len(txtCveSat.Text), "0") + txtCveSat.Text
                txtNom.Focus()
            Else
                txtCveSat.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter, Tab and Escape are marked handled so they do not reach the text box. Digits and
    ''' control keys such as Backspace pass through, and any other key is discarded. The y segment
    ''' boxes use the same filter.
    ''' </summary>
    Private Sub txtCveSat_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCveSat.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Exit Sub
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Runs the bank lookup once the key reaches MaxLength. The zero padding in KeyDown and the
    ''' value returned by the lookup dialog also change the text and can trigger it. ErrorProv shows
    ''' or clears the error mark.
    ''' </summary>
    Private Sub txtCveSat_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCveSat.TextChanged
        If Len(txtCveSat.Text) = txtCveSat.MaxLength Then
            Leer_BancoSat()
            If bolExisteBanSat = False Then
                Beep()
                ErrorProv.SetError(txtCveSat, "No existe el banco SAT")
                txtCveSat.Focus()
            Else
                ErrorProv.SetError(txtCveSat, "")
                txtNom.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Looks up the key in OpeSatBan through a parameter and shows the trimmed second column, cut
    ''' to 17 characters. bolExisteBanSat is reset first, so any exception leaves it False after the
    ''' message box.
    ''' </summary>
    Private Sub Leer_BancoSat()
        Try
            bolExisteBanSat = False
            cnnBDOpeSat.ConnectionString = modstrCnnBDOpe : cnnBDOpeSat.Open()
            strBanSat = "SELECT * FROM OpeSatBan WHERE OpeSatBan_Cve = @Cve"
            cmdBanSat = New SqlClient.SqlCommand(strBanSat, cnnBDOpeSat)
            cmdBanSat.Parameters.AddWithValue("@Cve", txtCveSat.Text)
            dapBanSat.SelectCommand = New SqlClient.SqlCommand(strBanSat, cnnBDOpeSat)
            dapBanSat.SelectCommand.Parameters.AddWithValue("@Cve", txtCveSat.Text)
            darBanSat = cmdBanSat.ExecuteReader
            If darBanSat.HasRows Then
                If darBanSat.Read Then
                    Try
                        ' If the column cannot be read as a string, for example a database null,
                        ' the label is cleared but the bank still counts as found.
                        lblCveSat.Text = Mid(darBanSat.GetString(1).Trim, 1, 17)
                    Catch ex As Exception
                        lblCveSat.Text = ""
                    End Try
                    bolExisteBanSat = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' The command, adapter, reader and connection are released on every path. The
            ' connection string is assigned again on each call.
            If cmdBanSat IsNot Nothing Then cmdBanSat.Dispose()
            dapBanSat.Dispose()
            If darBanSat IsNot Nothing Then darBanSat.Close()
            cnnBDOpeSat.Close() : cnnBDOpeSat.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Opens the bank lookup dialog modally and reads mCveSat afterwards as its result. Any
    ''' exception in this handler is caught and ignored.
    ''' </summary>
    Private Sub cmsBancosSat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsBancosSat.Click
        Try
            Dim frmDot_ConsultarBcoSat As New frmDot_ConsultarBcoSat
            frmDot_ConsultarBcoSat.ShowDialog()
            ' In a single-line If, every statement after Else belongs to it. So the key is copied
            ' and focus moves to txtCtaBan only when a key came back.
            If mCveSat = "" Then txtCveSat.Focus() Else txtCveSat.Text = mCveSat : txtCtaBan.Focus()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' When the major segment of the y set is full, looks up its name. A match shows the name and
    ''' advances to segment 2; otherwise the text is selected for retyping.
    ''' </summary>
    Private Sub txtcc1y_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtcc1y.TextChanged
        If Len(txtcc1y.Text) = txtcc1y.MaxLength Then
            strCtaContab = txtcc1y.Text
            strNomCta = "EXEC sp_NomMayor " & PreparaStr(strCtaContab)
            Leer_NomCta()
            If Not (strCtaM123 = Nothing) Then
                lblMayory.Text = strCtaM123.Trim
                txtcc2y.Focus()
            Else
                MessageBox.Show("No existe la cuenta de mayor " & strCtaContab, _
                "Cuenta contable no autorizada", _
                 MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtcc1y.SelectAll()
                txtcc1y.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter or Down advances only when the segment has four digits.
    ''' </summary>
    Private Sub txtcc1y_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtcc1y.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtcc1y.Text) = 4 Then
                txtcc2y.Focus()
            Else : txtcc1y.Focus()
            End If
        End If
    End Sub
    Private Sub txtcc1y_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtcc1y.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Exit Sub
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Looks up the second y segment. On failure the text is cleared, which raises TextChanged
    ''' again with length 0, so no new lookup runs.
    ''' </summary>
    Private Sub txtcc2y_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtcc2y.TextChanged
        If Len(txtcc2y.Text) = txtcc2y.MaxLength Then
            strCtaContab = txtcc1y.Text & " " & txtcc2y.Text
            strNomCta = "EXEC sp_NomSub " & PreparaStr(strCtaContab)
            Leer_NomCta()
            If Not (strCtaM123 = Nothing) Then
                lblSub1y.Text = strCtaM123.Trim
                txtcc3y.Focus()
            Else
                MessageBox.Show("No existe la cuenta contable " & strCtaContab, _
                "Cuenta contable no autorizada", _
                 MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtcc2y.Text = ""
                txtcc2y.SelectAll()
                txtcc2y.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' An empty segment 2 means the user stopped at the major account: its description is read into
    ''' strDescCompDlls and the account is refused. One to three digits are left-padded ("5" becomes
    ''' "0005"); if that fills MaxLength, TextChanged runs the lookup. A full segment advances.
    ''' </summary>
    Private Sub txtcc2y_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtcc2y.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Select Case Len(txtcc2y.Text)
                Case 0
                    strCtaContab = txtcc1y.Text
                    Leer_CtaContab()
                    strDescCompDlls = strDesc
                    MessageBox.Show("No se permiten movimientos a nivel cuenta de mayor. " & Chr(13) & _
                    "La cuenta " & txtcc1y.Text & " " & strDesc & Chr(13) & _
                    "es una cuenta de mayor. ", _
                    "Cuenta contable no autorizada", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtcc2y.Focus()
                Case 1, 2, 3 : txtcc2y.Text = StrDup(4 - Len(txtcc2y.Text), "0") + txtcc2y.Text
                Case txtcc2y.MaxLength
                    txtcc3y.Focus()
            End Select
        End If
    End Sub

    Private Sub txtcc2y_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtcc2y.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Exit Sub
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Up or Escape returns to segment 1.
    ''' </summary>
    Private Sub txtcc2y_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtcc2y.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtcc1y.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Segment 2 cannot take focus while segment 1 is empty.
    ''' </summary>
    Private Sub txtcc2y_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtcc2y.GotFocus
        If Len(txtcc1y.Text) = 0 Then
            txtcc1y.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Looks up the third y segment, clearing it on failure in the same way as segment 2.
    ''' </summary>
    Private Sub txtcc3y_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtcc3y.TextChanged
        If Len(txtcc3y.Text) = txtcc3y.MaxLength Then
            strCtaContab = txtcc1y.Text & " " & txtcc2y.Text & " " & txtcc3y.Text
            strNomCta = "EXEC sp_NomSubSub " & PreparaStr(strCtaContab)
            Leer_NomCta()
            If Not (strCtaM123 = Nothing) Then
                lblSub2y.Text = strCtaM123.Trim
                txtcc4y.Focus()
            Else
                MessageBox.Show("No existe la cuenta contable " & strCtaContab, _
                "Cuenta contable no autorizada", _
                 MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtcc3y.Text = ""
                txtcc3y.SelectAll()
                txtcc3y.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' An empty segment 3 means the code ends at segment 2. Verifica_Ccy sets bolExisteNivInf and
    ''' bolExisteCnt, which decide the outcome: an account with sub-accounts is refused, one that
    ''' exists without them is accepted silently, and one that does not exist has segment 2 cleared
    ''' and refocused.
    ''' </summary>
    Private Sub txtcc3y_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtcc3y.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Select Case Len(txtcc3y.Text)
                Case 0
                    Verifica_Ccy()
                    If bolExisteNivInf = True Then
                        MessageBox.Show("Sólo se permiten movimientos a último nivel." & Chr(13) & _
                        "La cuenta " & Chr(13) & strCtaContab & " " & strDesc & Chr(13) & _
                        "tiene subcuentas. ", _
                         "Cuenta contable no autorizada", _
                         MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtcc3y.Focus()
                    Else
                        If bolExisteCnt = True Then Exit Sub
                        MessageBox.Show("No existe la cuenta contable " & strCtaContab, _
                        "Cuenta contable no autorizada", _
                         MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtcc2y.Text = ""
                        txtcc2y.Focus()
                    End If
                ' Short segments are padded as in segment 2, and a full segment advances to
                ' segment 4.
                Case 1, 2, 3 : txtcc3y.Text = StrDup(4 - Len(txtcc3y.Text), "0") + txtcc3y.Text
                Case txtcc3y.MaxLength
                    txtcc4y.Focus()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Same key filter as the other segment boxes.
    ''' </summary>
    Private Sub txtcc3y_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtcc3y.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Exit Sub
        Else
            e.Handled = True
        End If
    End Sub

End Class
