' Handles entry of a second ledger account, typed as four numeric segments in txtcc1y to txtcc4y,
' and shows each level's name in lblMayory and lblSub1y to lblSub3y. Key and focus handlers move
' the caret between segments and send it back to the first empty one, while the fourth segment's
' handlers pad, look up and check the full key. Verifica_Ccy and Agregar_espaciosy rebuild the
' space-separated key in the shared field strCtaContab, which is narrowed before each
' Leer_CtaContab call and restored afterwards. Two check boxes choose whether this y set or the x
' set is active, clearing and disabling the other.
Partial Public Class frmDot_AltaProv
    Inherits System.Windows.Forms.Form

    Private Sub txtcc3y_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtcc3y.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtcc2y.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Sends focus back to the earliest unfinished segment: with segment two empty, focus goes to
    ''' segment one if it is empty, or to segment two otherwise. Segment two is cleared first
    ''' whenever segment one is not exactly four characters long.
    ''' </summary>
    Private Sub txtcc3y_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtcc3y.GotFocus
        If Len(txtcc2y.Text) = 0 Then
            If Len(txtcc1y.Text) = 0 Then
                txtcc1y.Focus()
            ElseIf Len(txtcc1y.Text) = 4 Then
                txtcc2y.Focus()
            Else
                txtcc2y.Text = ""
                txtcc2y.Focus()
            End If
        ElseIf Len(txtcc1y.Text) = 4 Then
            txtcc3y.Focus()
        Else
            txtcc2y.Text = ""
            txtcc2y.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Runs only when the fourth segment is full, so the lookup happens once per complete key.
    ''' Clearing the box on failure fires this handler again, but an empty text does not reach
    ''' MaxLength, so it does not loop.
    ''' </summary>
    Private Sub txtcc4y_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtcc4y.TextChanged
        If Len(txtcc4y.Text) = txtcc4y.MaxLength Then
            strCtaContab = txtcc1y.Text & " " & txtcc2y.Text & " " & txtcc3y.Text & " " & txtcc4y.Text
            strNomCta = "EXEC sp_NomSubSubSub " & PreparaStr(strCtaContab)
            Leer_NomCta()
            ' In VB, comparing a String to Nothing with = also matches an empty string, so an
            ' empty name is treated as a missing account.
            If Not strCtaM123 = Nothing Then
                lblSub3y.Text = strCtaM123.Trim
                strDesc = strCtaM123.Trim
            Else
                MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtcc4y.Text = ""
                txtcc4y.SelectAll()
                txtcc4y.Focus()
            End If
        End If
    End Sub

    Private Sub txtcc4y_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtcc4y.KeyDown
        ' Enter or Down accepts the segment. An empty segment validates the key built from the
        ' first three boxes, 1 to 3 digits are left-padded with zeros, and a full segment is
        ' validated as is.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Select Case Len(txtcc4y.Text)
                Case 0
                    Verifica_Ccy()
                    ' A False bolExisteNivInf means there is no lower level. The key is then
                    ' accepted, returning quietly, only if bolExisteCnt says the account exists.
                    If bolExisteNivInf = False Then
                        ' Salta
                        If bolExisteCnt = True Then
                            Exit Sub
                        Else
                            MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtcc4y.Text = ""
                            txtcc4y.Focus()
                        End If
                    Else
                        MessageBox.Show("Sólo se permiten movimientos a último nivel." & Chr(13) & "La cuenta " & Chr(13) & strCtaContab & " " & strDesc & Chr(13) & "tiene subcuentas. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtcc4y.Focus()
                    End If
                Case 1, 2, 3
                    ' Pads to four digits, for example "7" becomes "0007". Setting Text fires
                    ' TextChanged, which runs the lookup once the length reaches MaxLength.
                    txtcc4y.Text = StrDup(4 - Len(txtcc4y.Text), "0") & txtcc4y.Text
                Case txtcc4y.MaxLength
                    Verifica_Ccy()
            End Select
        End If
    End Sub

    Private Sub txtcc4y_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtcc4y.KeyPress
        ' Enter, Tab and Escape are swallowed so they add no character; navigation for those keys
        ' is done in KeyDown and KeyUp.
        If (e.KeyChar = Chr(13)) Or (e.KeyChar = Chr(9)) Or (e.KeyChar = Chr(27)) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            MyBase.OnKeyPress(e)
        Else
            'Marca como controlado
            'que no tiene que hacer nada mas
            e.Handled = True
        End If
    End Sub

    Private Sub txtcc4y_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtcc4y.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtcc3y.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Acts only when segment three is empty, redirecting focus to the first empty earlier segment,
    ''' or to segment three when segments one and two are filled.
    ''' </summary>
    Private Sub txtcc4y_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtcc4y.GotFocus
        If Len(txtcc3y.Text) = 0 Then
            If Len(txtcc2y.Text) = 0 Then
                If Len(txtcc1y.Text) = 0 Then
                    txtcc1y.Focus()
                Else
                    txtcc2y.Focus()
                End If
            Else
                txtcc3y.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Validates the typed key one level at a time. For each prefix level it shortens strCtaContab
    ''' to that prefix, reads its description into the matching label, then restores the full key.
    ''' </summary>
    Private Sub Verifica_Ccy()
        strClave = (txtcc1y.Text.Trim & txtcc2y.Text.Trim & txtcc3y.Text.Trim & txtcc4y.Text.Trim).Trim
        If Not Len(strClave) = 0 Then
            ' Agregar_espaciosy must run first so strCtaContab holds the spaced form that the Mid
            ' offsets below (1, 6, 11, 16) expect.
            Agregar_espaciosy()
            Inicializa_MensajeCuentay()
            ' Assumed to have a lower level until a branch queries it with Leer_NivelInf or, at
            ' the deepest levels, sets it False.
            bolExisteNivInf = True
            Select Case Len(strClave)
                ' Example: digits "11022000" become "1102 2000" (9 characters), and the query
                ' looks for 14-character keys starting with those 9, meaning children one level
                ' down.
                Case 8
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4)
                    Leer_CtaContab()
                    strDescCompEuro = strDesc
                    lblMayory.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,9) = " & PreparaStr(strCtaContab) & " AND LEN(CntCat_Clave)= " & PreparaStr("14") & ""
                    Leer_NivelInf()
                Case 12
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4)
                    Leer_CtaContab()
                    strDescCompEuro = strDesc
                    lblMayory.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4)
                    Leer_CtaContab()
                    strDescCompEuro = strDesc
                    lblSub1y.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    ' A 14-character spaced key such as "1102 2000 0001" is matched against
                    ' 19-character keys, the next level down.
                    strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,14) = " & PreparaStr(strCtaContab) & " AND LEN(CntCat_Clave)= " & PreparaStr("19") & ""
                    Leer_NivelInf()
                Case 16
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4)
                    Leer_CtaContab()
                    strDescCompEuro = strDesc
                    lblMayory.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4)
                    Leer_CtaContab()
                    strDescCompEuro = strDesc
                    lblSub1y.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4) & " " & Mid(strCtaContab, 11, 4)
                    Leer_CtaContab()
                    strDescCompEuro = strDesc
                    lblSub2y.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    ' A 16-digit key is a full four-segment account, so no lower level is
                    ' searched.
                    bolExisteNivInf = False
                Case 19
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4)
                    Leer_CtaContab()
                    strDescCompEuro = strDesc
                    lblMayory.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4)
                    Leer_CtaContab()
                    strDescCompEuro = strDesc
                    lblSub1y.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4) & " " & Mid(strCtaContab, 11, 4)
                    Leer_CtaContab()
                    strDescCompEuro = strDesc
                    lblSub2y.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4) & " " & Mid(strCtaContab, 11, 4) & " " & Mid(strCtaContab, 16, 4)
                    Leer_CtaContab()
                    strDescCompEuro = strDesc
                    lblSub3y.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    bolExisteNivInf = False
            End Select
            ' Runs with the full spaced key restored, after every label for the prefix levels has
            ' been filled.
            Leer_CtaContab()
        Else
            ' A completely empty key returns the user to the first segment.
            txtcc1y.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Turns the digit string into segments of four separated by spaces, e.g. "110220000001"
    ''' becomes "1102 2000 0001". Only lengths 1, 2, 4, 8, 12 and 16 produce a value; any other
    ''' length leaves strCtaContab empty.
    ''' </summary>
    Private Sub Agregar_espaciosy()
        strClave = (txtcc1y.Text.Trim & txtcc2y.Text.Trim & txtcc3y.Text.Trim & txtcc4y.Text.Trim).Trim
        strCtaContab = ""
        Select Case Len(strClave)
            Case 1, 2, 4
                strCtaContab = Mid(strClave, 1, 4)
            Case 8
                strCtaContab = Mid(strClave, 1, 4) & " " & Mid(strClave, 5, 4)
            Case 12
                strCtaContab = Mid(strClave, 1, 4) & " " & Mid(strClave, 5, 4) & " " & Mid(strClave, 9, 4)
            Case 16
                strCtaContab = Mid(strClave, 1, 4) & " " & Mid(strClave, 5, 4) & " " & Mid(strClave, 9, 4) & " " & Mid(strClave, 13, 4)
        End Select
    End Sub


    ''' <summary>
    ''' Each Exhibe routine builds the key up to its level, runs the stored procedure for that
    ''' level's name and clears the label when no name is returned.
    ''' </summary>
    Private Sub Exhibe_Mayory()
        strCtaContab = txtcc1y.Text
        strNomCta = "EXEC sp_NomMayor " & PreparaStr(strCtaContab)
        Leer_NomCta()
        If Not strCtaM123 = Nothing Then
            lblMayory.Text = strCtaM123.Trim
        Else
            lblMayory.Text = ""
        End If
    End Sub

    Private Sub Exhibe_Sub1y()
        strCtaContab = txtcc1y.Text & " " & txtcc2y.Text
        strNomCta = "EXEC sp_NomSub " & PreparaStr(strCtaContab)
        Leer_NomCta()
        If Not strCtaM123 = Nothing Then
            lblSub1y.Text = strCtaM123.Trim
        Else
            lblSub1y.Text = ""
        End If
    End Sub
    Private Sub Exhibe_Sub2y()
        strCtaContab = txtcc1y.Text & " " & txtcc2y.Text & " " & txtcc3y.Text
        strNomCta = "EXEC sp_NomSubSub " & PreparaStr(strCtaContab)
        Leer_NomCta()
        If Not strCtaM123 = Nothing Then
            lblSub2y.Text = strCtaM123.Trim
        Else
            lblSub2y.Text = ""
        End If
    End Sub

    Private Sub Exhibe_Sub3y()
        strCtaContab = txtcc1y.Text & " " & txtcc2y.Text & " " & txtcc3y.Text & " " & txtcc4y.Text
        strNomCta = "EXEC sp_NomSubSubSub " & PreparaStr(strCtaContab)
        Leer_NomCta()
        If Not strCtaM123 = Nothing Then
            lblSub3y.Text = strCtaM123.Trim
        Else
            lblSub3y.Text = ""
        End If
    End Sub


    ''' <summary>
    ''' Checking one currency box unchecks the other. That handler does nothing because it only acts
    ''' on Checked, so the two boxes cannot loop.
    ''' </summary>
    Private Sub chkDlls_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDlls.CheckedChanged
        If chkDlls.Checked Then
            chkEuros.Checked = False
            fraCuentaX.Enabled = True
            txtcc1y.Text = ""
            txtcc2y.Text = ""
            txtcc3y.Text = ""
            txtcc4y.Text = ""
            Inicializa_MensajeCuentay()
            ' The euro account fields are cleared and their labels reset before the frame is
            ' disabled, so no stale y account remains once dollars are chosen.
            fraCuentaY.Enabled = False
            txtCc1x.Focus()
        End If
    End Sub

    Private Sub chkEuros_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEuros.CheckedChanged
        If chkEuros.Checked Then
            chkDlls.Checked = False
            fraCuentaY.Enabled = True
            txtCc1x.Text = ""
            txtcc2x.Text = ""
            txtcc3x.Text = ""
            txtcc4x.Text = ""
            ' Mirror of the dollar case: the x account segments and their labels are reset and
            ' their frame disabled.
            Inicializa_MensajeCuentax()
            fraCuentaX.Enabled = False
            txtcc1y.Focus()
        End If
    End Sub
End Class
