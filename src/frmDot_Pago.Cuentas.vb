' Lets the user enter an accounting account as four digit segments (txtCc1 to txtCc4), and splits
' and totals the amounts of a document. When a segment box reaches its MaxLength, its name is read
' from a stored procedure. Enter or Down on an empty segment runs Verifica_Cc, which rebuilds the
' spaced key, labels each upper level and sets bolExisteNivInf and bolExisteCnt for the key
' handlers to read. Asignar_Valores shares a new total across the tax buckets in the same
' proportions as the current document, then Calcular_Totales sums them, and ValidaCampos checks
' the result before saving. All steps pass data through form-level fields such as strCtaContab,
' strDesc and strClave.
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Imports VB = Microsoft.VisualBasic
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports VB6 = Microsoft.VisualBasic

Partial Public Class frmDot_Pago
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fires on every edit. Only a full segment is looked up, so partial typing costs no database
    ''' call. With MaxLength 4, the padding done in KeyDown also lands here.
    ''' </summary>
    Private Sub txtCc3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc3.TextChanged
        If VB.Len(txtCc3.Text) = txtCc3.MaxLength Then
            ' Segments are joined with single spaces, e.g. "1101", "0002", "0003" gives "1101 0002
            ' 0003", the spaced form the catalog keys use.
            strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text
            strNomCta = "EXEC sp_NomSubSub " & PreparaStr(strCtaContab)
            Leer_NomCta()
            ' In Visual Basic a string compared with Nothing also matches "", so an empty name
            ' counts as a missing account, the same as no row.
            If strCtaM123 <> Nothing Then
                lblSub2.Text = strCtaM123.Trim
                txtCc4.Focus()
            Else
                MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCc3.Text = ""
                txtCc3.SelectAll()
                txtCc3.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Up or Escape steps back to the previous segment, so the user can walk backwards through the
    ''' account.
    ''' </summary>
    Private Sub txtCc3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc3.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCc2.Focus()
        End If
    End Sub

    ''' <summary>
    ''' An empty segment means the account ends at the level above, so it is verified as it stands.
    ''' One to three digits are left-padded with zeros, and a full segment moves on.
    ''' </summary>
    Private Sub txtCc3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc3.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Select Case VB.Len(txtCc3.Text)
                Case 0
                    Verifica_Cc()
                    ' bolExisteNivInf True means the account has children (or the check failed),
                    ' and only last-level accounts may take entries.
                    If bolExisteNivInf = False Then
                        If bolExisteCnt = True Then
                            Exit Sub
                        Else
                            MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtCc2.Text = ""
                            txtCc2.Focus()
                        End If
                    Else
                        MessageBox.Show("Sólo se permiten movimientos a último nivel." & Chr(13) & "La cuenta " & Chr(13) & strCtaContab & " " & strDesc & Chr(13) & "tiene subcuentas. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtCc3.Focus()
                    End If
                Case 1, 2, 3
                    ' Pads to four digits, e.g. "7" becomes "0007". Changing Text raises
                    ' TextChanged, which then runs the name lookup.
                    txtCc3.Text = VB.StrDup(4 - VB.Len(txtCc3.Text), "0") & txtCc3.Text
                Case txtCc3.MaxLength
                    txtCc4.Focus()
            End Select
        End If
Salir1:
    End Sub

    Private Sub txtCc3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc3.KeyPress
        ' Enter, Tab and Escape are swallowed so they add no character. Navigation for them is
        ' done in KeyDown and KeyUp.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            Exit Sub
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Keeps the user from skipping ahead. Focus goes back to the first segment that is empty, and
    ''' a first segment without exactly 4 characters clears the second one and sends focus there.
    ''' </summary>
    Private Sub txtCc3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc3.GotFocus
        If VB.Len(txtCc2.Text) = 0 Then
            If VB.Len(txtCc1.Text) = 0 Then
                txtCc1.Focus()
            ElseIf VB.Len(txtCc1.Text) = 4 Then
                txtCc2.Focus()
            Else
                txtCc2.Text = ""
                txtCc2.Focus()
            End If
            Exit Sub
        End If
        If VB.Len(txtCc1.Text) = 4 Then
            txtCc3.Focus()
        Else
            txtCc2.Text = ""
            txtCc2.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same as the third-segment lookup, but with all four segments and sp_NomSubSubSub. The name
    ''' is also kept in strDesc for later messages.
    ''' </summary>
    Private Sub txtCc4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc4.TextChanged
        If VB.Len(txtCc4.Text) = txtCc4.MaxLength Then
            strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text & " " & txtCc4.Text
            strNomCta = "EXEC sp_NomSubSubSub " & PreparaStr(strCtaContab)
            Leer_NomCta()
            If strCtaM123 <> Nothing Then
                lblSub3.Text = strCtaM123.Trim
                strDesc = strCtaM123.Trim
            Else
                MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCc4.Text = ""
                txtCc4.SelectAll()
                txtCc4.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc4_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc4.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCc3.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The fourth segment is the deepest level. A full segment runs Verifica_Cc here rather than
    ''' moving focus on.
    ''' </summary>
    Private Sub txtCc4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc4.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Select Case VB.Len(txtCc4.Text)
                Case 0
                    Verifica_Cc()
                    If bolExisteNivInf = False Then
                        If bolExisteCnt = True Then
                            Exit Sub
                        Else
                            MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtCc4.Text = ""
                            txtCc4.Focus()
                        End If
                    Else
                        MessageBox.Show("Sólo se permiten movimientos a último nivel." & Chr(13) & "La cuenta " & Chr(13) & strCtaContab & " " & strDesc & Chr(13) & "tiene subcuentas. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtCc4.Focus()
                    End If
                Case 1, 2, 3
                    txtCc4.Text = VB.StrDup(4 - VB.Len(txtCc4.Text), "0") & txtCc4.Text
                Case txtCc4.MaxLength
                    Verifica_Cc()
            End Select
        End If
Salir1:
    End Sub

    Private Sub txtCc4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc4.KeyPress
        ' Enter, Tab and Escape are swallowed so they do not type into the box.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            ' Accepted keys are passed on to the form's own OnKeyPress as well.
            MyBase.OnKeyPress(e)
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Only acts when the third segment is empty. It then sends focus to the first empty segment
    ''' among the first three, and otherwise focus stays here.
    ''' </summary>
    Private Sub txtCc4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc4.GotFocus
        If VB.Len(txtCc3.Text) = 0 Then
            If VB.Len(txtCc2.Text) = 0 Then
                If VB.Len(txtCc1.Text) = 0 Then
                    txtCc1.Focus()
                Else
                    txtCc2.Focus()
                End If
            Else
                txtCc3.Focus()
            End If

            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the account from the four boxes, shows the description of each upper level in its
    ''' label, and decides whether the account has lower levels. It leaves strDesc and bolExisteCnt
    ''' for the account itself.
    ''' </summary>
    Private Sub Verifica_Cc()
        strClave = (txtCc1.Text.Trim & txtCc2.Text.Trim & txtCc3.Text.Trim & txtCc4.Text.Trim).Trim
        ' With nothing typed, no lookup is done and the flags keep their previous values.
        If VB.Len(strClave) = 0 Then
            txtCc1.Focus()
            Exit Sub
        End If
        ' Must run before the cases below, because they cut strCtaContab at the fixed positions 1,
        ' 6 and 11 of the spaced key.
        Agregar_espacios()
        Inicializa_MensajeCuenta()
        ' Starts as "has children". A key of length 4, or any length not listed below, keeps True,
        ' so the handlers report subaccounts.
        bolExisteNivInf = True
        Select Case VB.Len(strClave)
            Case 8
                strCtaContabAnt = strCtaContab
                ' Each level lookup swaps a shorter key into strCtaContab, because Leer_CtaContab
                ' reads that field, and then restores the full key from strCtaContabAnt.
                strCtaContab = Mid(strCtaContab, 1, 4)
                Leer_CtaContab()
                strDescContab = strDesc
                lblMayor.Text = strDesc
                strCtaContab = strCtaContabAnt
                ' Looks for direct children. A two-segment key such as "1101 0002" is 9
                ' characters, and its children are 14 characters long with the same first 9.
                strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,9) = " & PreparaStr(strCtaContab) & " AND LEN(CntCat_Clave)= " & PreparaStr("14")
                Leer_NivelInf()
            Case 12
                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4)
                Leer_CtaContab()
                strDescContab = strDesc
                lblMayor.Text = strDesc
                strCtaContab = strCtaContabAnt
                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4)
                Leer_CtaContab()
                strDescContab = strDesc
                lblSub1.Text = strDesc
                strCtaContab = strCtaContabAnt
                ' Three-segment key: 14 characters, so the children are the 19-character keys that
                ' start with it.
                strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,14) = " & PreparaStr(strCtaContab) & " AND LEN(CntCat_Clave)= " & PreparaStr("19")
                Leer_NivelInf()
            Case 16
                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4)
                Leer_CtaContab()
                strDescContab = strDesc
                lblMayor.Text = strDesc
                strCtaContab = strCtaContabAnt
                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4)
                Leer_CtaContab()
                strDescContab = strDesc
                lblSub1.Text = strDesc
                strCtaContab = strCtaContabAnt
                strCtaContabAnt = strCtaContab
                ' Positions 1, 6 and 11 in "1101 0002 0003 0004" give "1101", "0002" and "0003",
                ' the key of the third level.
                strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4) & " " & Mid(strCtaContab, 11, 4)
                Leer_CtaContab()
                strDescContab = strDesc
                lblSub2.Text = strDesc
                strCtaContab = strCtaContabAnt
                ' A four-segment account has no deeper level, so it is always treated as last
                ' level.
                bolExisteNivInf = False
        End Select
        ' The final read gives the account's own description and sets bolExisteCnt, which the
        ' KeyDown handlers test.
        Leer_CtaContab()
        strDescContab = strDesc
    End Sub

    ''' <summary>
    ''' Reads a catalog row by exact key into strDesc and bolExisteCnt. The flags are reset first,
    ''' so an error or a missing row leaves strDesc empty and bolExisteCnt False.
    ''' </summary>
    Private Sub Leer_CtaContab()
        strDesc = ""
        Try
            bolExisteCnt = False
            ' Set on every call, before Open, because the Finally block disposes the connection.
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCuenta = "SELECT * FROM CntCat WHERE CntCat_Clave = @Clave"
            cmdCuenta = New SqlClient.SqlCommand(strCuenta, cnnBDCnt)
            ' A Nothing key is sent as an empty string, because AddWithValue cannot send Nothing
            ' as a value.
            cmdCuenta.Parameters.AddWithValue("@Clave", If(strCtaContab, ""))
            dapCuenta.SelectCommand = New SqlClient.SqlCommand(strCuenta, cnnBDCnt)
            dapCuenta.SelectCommand.Parameters.AddWithValue("@Clave", If(strCtaContab, ""))
            darCuenta = cmdCuenta.ExecuteReader
            If darCuenta.HasRows Then
                If darCuenta.Read Then
                    ' Column 1 of CntCat is read as the description. The value is trimmed because
                    ' the stored text may be padded.
                    strDesc = darCuenta.GetString(1).Trim
                    bolExisteCnt = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            If cmdCuenta IsNot Nothing Then cmdCuenta.Dispose()
            dapCuenta.Dispose()
            If darCuenta IsNot Nothing Then darCuenta.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the command text in strNomCta and keeps the first column of the first row in
    ''' strCtaM123. No row leaves it Nothing.
    ''' </summary>
    Private Sub Leer_NomCta()
        Try
            strCtaM123 = Nothing
            cnnBDCntNomCta.ConnectionString = modstrcnnBDCnt
            cnnBDCntNomCta.Open()
            cmdNomCta = New SqlClient.SqlCommand(strNomCta, cnnBDCntNomCta)
            strCtaM123 = CStr(cmdNomCta.ExecuteScalar)
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdNomCta.Dispose()
            cnnBDCntNomCta.Close()
            cnnBDCntNomCta.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Turns the digits in the four boxes into the spaced form of the key. For example, 16 digits
    ''' "1101000200030004" become "1101 0002 0003 0004". Lengths not listed leave strCtaContab
    ''' empty.
    ''' </summary>
    Private Sub Agregar_espacios()
        strClave = (txtCc1.Text.Trim & txtCc2.Text.Trim & txtCc3.Text.Trim & txtCc4.Text.Trim).Trim
        strCtaContab = ""
        Select Case VB.Len(strClave)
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
    ''' Sets bolExisteNivInf from whether the query in strNivInf returns any rows.
    ''' </summary>
    Private Sub Leer_NivelInf()
        Try
            bolExisteNivInf = False
            cnnBDCnt2.ConnectionString = modstrcnnBDCnt
            cnnBDCnt2.Open()
            cmdNivInf = New SqlClient.SqlCommand(strNivInf, cnnBDCnt2)
            dapNivInf.SelectCommand = New SqlClient.SqlCommand(strNivInf, cnnBDCnt2)
            darNivInf = cmdNivInf.ExecuteReader
            If darNivInf.HasRows = True Then
                bolExisteNivInf = True
            End If
        Catch exc As Exception
            ' An error counts as "has children", so an account is never let through as last level
            ' when the check could not run.
            bolExisteNivInf = True
            MessageBox.Show(exc.Message.ToString)
        Finally
            If cmdNivInf IsNot Nothing Then cmdNivInf.Dispose()
            dapNivInf.Dispose()
            If darNivInf IsNot Nothing Then darNivInf.Close()
            cnnBDCnt2.Close()
            cnnBDCnt2.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Spreads the total typed in txtTot over the tax buckets, in the same proportions that the
    ''' current document amounts have to lblImp.
    ''' </summary>
    Private Sub Asignar_Valores()
        Try
            decTot = CDec(txtTot.Text)
        Catch
            decTot = 0
        End Try
        If decTot = 0 Then
            Beep()
            ErrorProv.SetError(txtTot, "Debe indicar un valor diferente a cero")
            txtTot.Focus()
            Exit Sub
        Else
            ErrorProv.SetError(txtTot, "")
            txtTot.Text = Format(decTot, "#,##0.00")
        End If
        decDocTot = CDec(lblImp.Text)
        ' Guards the divisions below. With a zero document total, each ratio is the bucket amount
        ' itself.
        If decDocTot = 0 Then decDocTot = 1
        ' Type "05" keeps its amounts in the Im fields, and every other type uses the plain
        ' fields. The same split runs on each set.
        If strTipTer = "05" Then
            decPor15 = (decVaIm15 + decIvaIm15) / decDocTot
            decPor10 = (decVaIm10 + decIvaIm10) / decDocTot

            decPorNa15 = (decIvaNaIm15) / decDocTot
            decPorNa10 = (decIvaNaIm10) / decDocTot

            decPor0 = decVaIm0 / decDocTot
            decPorEx = decVaImEx / decDocTot
            decPorIvaRet = decIvaRet / decDocTot
            decPorIsrRet = decOtrRet / decDocTot
        Else
            decPor15 = (decVa15 + decIva15) / decDocTot
            decPor10 = (decVa10 + decIva10) / decDocTot

            decPorNa15 = (decIvaNa15) / decDocTot
            decPorNa10 = (decIvaNa10) / decDocTot

            decPor0 = decVa0 / decDocTot
            decPorEx = decVaEx / decDocTot
            decPorIvaRet = decIvaRet / decDocTot
            decPorIsrRet = decOtrRet / decDocTot

        End If
        ' The ratios have to be taken before this call, since they are worked out from the current
        ' bucket values.
        Inicializar_Valores()
        If strTipTer = "05" Then
            ' decPor15 covers base plus tax, so the base is the share divided by one plus the
            ' rate. For example, 1,160 of 1,160 gives a ratio of 1, and with mIva0 at 16 a new
            ' total of 580 gives 500 base and 80 tax.
            decVaIm15 = CDec(decTot * decPor15 / (1 + mIva0 / 100))
            txtVa15.Text = Format(decVaIm15, "#,##0.00")
            decIvaIm15 = CDec(decVaIm15 * mIva0 / 100)
            txtIva15.Text = Format(decIvaIm15, "#,##0.00")
            ' Non-creditable tax is a plain share of the total, with no rate applied.
            decIvaNaIm15 = CDec(decTot * decPorNa15)
            txtIvaNa15.Text = Format(decIvaNaIm15, "#,##0.00")

            decVaIm10 = CDec(decTot * decPor10 / (1 + mIva1 / 100))
            txtVa10.Text = Format(decVaIm10, "#,##0.00")
            decIvaIm10 = CDec(decVaIm10 * mIva1 / 100)
            txtIva10.Text = Format(decIvaIm10, "#,##0.00")
            decIvaNaIm10 = CDec(decTot * decPorNa10)
            txtIvaNa10.Text = Format(decIvaNaIm10, "#,##0.00")

            ' The zero-rate and exempt buckets carry no tax, so their base is the whole share.
            decVaIm0 = CDec(decTot * decPor0 / 1)
            txtVa0.Text = Format(decVaIm0, "#,##0.00")
            decIvaIm0 = CDec(0)
            decVaImEx = CDec(decTot * decPorEx) / 1
            txtVaEx.Text = Format(decVaImEx, "#,##0.00")
            decIvaImEx = CDec(0)

            ' Withholdings are also plain shares of the total. They are subtracted in
            ' Calcular_Totales.
            decIvaRet = CDec(decTot * decPorIvaRet)
            txtIvaRet.Text = Format(decIvaRet, "#,##0.00")
            decOtrRet = CDec(decTot * decPorIsrRet)
            lblOtrRet.Text = Format(decOtrRet, "#,##0.00")
        Else
            decVa15 = CDec(decTot * decPor15 / (1 + mIva0 / 100))
            txtVa15.Text = Format(decVa15, "#,##0.00")
            decIva15 = CDec(decVa15 * mIva0 / 100)
            txtIva15.Text = Format(decIva15, "#,##0.00")
            decIvaNa15 = CDec(decTot * decPorNa15)
            txtIvaNa15.Text = Format(decIvaNa15, "#,##0.00")

            decVa10 = CDec(decTot * decPor10 / (1 + mIva1 / 100))
            txtVa10.Text = Format(decVa10, "#,##0.00")
            decIva10 = CDec(decVa10 * mIva1 / 100)
            txtIva10.Text = Format(decIva10, "#,##0.00")
            decIvaNa10 = CDec(decTot * decPorNa10)
            txtIvaNa10.Text = Format(decIvaNa10, "#,##0.00")

            decVa0 = CDec(decTot * decPor0) / 1
            txtVa0.Text = Format(decVa0, "#,##0.00")
            decIva0 = CDec(0)
            decVaEx = CDec(decTot * decPorEx) / 1
            txtVaEx.Text = Format(decVaEx, "#,##0.00")
            decIvaEx = CDec(0)

            decIvaRet = CDec(decTot * decPorIvaRet)
            txtIvaRet.Text = Format(decIvaRet, "#,##0.00")
            decOtrRet = CDec(decTot * decPorIsrRet)
            lblOtrRet.Text = Format(decOtrRet, "#,##0.00")
        End If

        Calcular_Totales()
    End Sub

    ''' <summary>
    ''' Grand total = bases + tax + non-creditable tax − tax withheld − other withholding. Each part
    ''' is shown with two decimals.
    ''' </summary>
    Private Sub Calcular_Totales()
        If strTipTer = "05" Then
            decVaTot = decVaIm15 + decVaIm10 + decVaIm0 + decVaImEx
            decIvaTot = decIvaIm15 + decIvaIm10 + decIvaIm0 + decIvaImEx

            decIvaNaTot = decIvaNaIm15 + decIvaNaIm10 + decIvaNaIm0 + decIvaNaImEx

            decTotTot = decVaTot + decIvaTot + decIvaNaTot - decIvaRet - decOtrRet
        Else
            decVaTot = decVa15 + decVa10 + decVa0 + decVaEx
            decIvaTot = decIva15 + decIva10 + decIva0 + decIvaEx

            decIvaNaTot = decIvaNa15 + decIvaNa10 + decIvaNa0 + decIvaNaEx

            decTotTot = decVaTot + decIvaTot + decIvaNaTot - decIvaRet - decOtrRet
        End If


        lblTotVa.Text = Format(decVaTot, "#,##0.00")
        lblTotIva.Text = Format(decIvaTot, "#,##0.00")
        lblTotIvaNa.Text = Format(decIvaNaTot, "#,##0.00")
        lblIvaTra.Text = Format(decIvaTot + decIvaNaTot, "#,##0.00")
        txtIvaRet.Text = Format(decIvaRet, "#,##0.00")
        lblOtrRet.Text = Format(decOtrRet, "#,##0.00")
        lblTotTot.Text = Format(decTotTot, "#,##0.00")
        ' For type "05" the totals are moved into the Im totals and the plain ones are zeroed,
        ' after the labels have already been filled.
        If strTipTer = "05" Then
            decVaImTot = decVaTot
            decVaTot = 0
            decIvaImTot = decIvaTot
            decIvaTot = 0
            decIvaNaImTot = decIvaNaTot
            decIvaNaTot = 0
        End If
    End Sub

    ''' <summary>
    ''' Checks, in order, the invoice number, the supplier, and that the total matches. It stops at
    ''' the first failure with an error mark and focus on that field.
    ''' </summary>
    Private Function ValidaCampos() As Boolean
        If VB.Len(txtFac.Text) = 0 Then
            Beep()
            ErrorProv.SetError(txtFac, "Este campo requiere información")
            txtFac.Focus()
            Return False
        End If
        ErrorProv.SetError(txtFac, "")
        ' bolExistePrv, as Leer_Prv leaves it, decides whether the supplier is accepted.
        Leer_Prv()
        If bolExistePrv = False Then
            Beep()
            ErrorProv.SetError(txtPrv, "No existe el proveedor")
            txtPrv.Focus()
            Return False
        Else
            ErrorProv.SetError(txtPrv, "")
        End If

        ' Compares formatted text, so both sides must agree to two decimals as rendered by
        ' "#,##0.00". Asignar_Valores writes txtTot in that same format.
        If txtTot.Text <> lblTotTot.Text Then
            Beep()
            ErrorProv.SetError(txtTot, "Importe diferente a TOTAL")
            ErrorProv.SetError(lblTotTot, "Importe diferente a Monto de Operación")
            txtTot.Focus()
            Return False
        Else
            ErrorProv.SetError(txtTot, "")
            ErrorProv.SetError(lblTotTot, "")
        End If
        Return True
    End Function

End Class
