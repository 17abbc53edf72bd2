' Handles entry and checking of an accounting key split across four four-digit text boxes, plus
' the field checks run before a document is accepted. Key and focus handlers pad segments with
' zeros, steer focus to the first unfilled segment and, on Enter or Down, call Verifica_Cc.
' Verifica_Cc joins the segments into a space-separated key through Agregar_espacios, fills the
' labels with each parent level's description and asks Leer_NivelInf whether deeper subaccounts
' exist. The lookups pass data through class fields rather than parameters: strCtaContab holds the
' key to query, strDesc and bolExisteCnt carry Leer_CtaContab's result, and bolExisteNivInf
' carries the child check. Each of the three lookups opens its own connection from modstrcnnBDCnt,
' shows any error in a message box and closes the connection in Finally.
Imports System.Data.SqlClient
Partial Public Class frmDot_Factura
    Inherits System.Windows.Forms.Form


#Region " Código generado por el Diseñador de Windows Forms "


    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider

#End Region
#Region "Variables"
    ''' <summary>
    ''' Each connection belongs to one lookup: cnnBDCnt to Leer_CtaContab, cnnBDCnt2 to
    ''' Leer_NivelInf and cnnBDCntNomCta to Leer_NomCta, and each is opened and closed within that
    ''' call.
    ''' </summary>
    Private cnnBDCnt As New SqlConnection
    Private cnnBDCnt2 As New SqlConnection
    Private cnnBDCntNomCta As New SqlConnection

    Private cmdNomCta As New SqlCommand

    Private dapCuenta As New SqlDataAdapter
    Private cmdCuenta As New SqlCommand
    Private darCuenta As SqlDataReader
    Private strCuenta As String

    Private dapNivInf As New SqlDataAdapter
    Private cmdNivInf As New SqlCommand
    Private darNivInf As SqlDataReader
    Private strNivInf As String


    Private bolExistePrv As Boolean

    Private strNomCta As String
    Private strCtaM123 As String
    Private strDesc As String
    ''' <summary>
    ''' Holds the full key while Verifica_Cc narrows strCtaContab to a parent level, so the full key
    ''' can be copied back after each parent lookup.
    ''' </summary>
    Private strCtaContabAnt As String

    ''' <summary>
    ''' bolExisteNivInf True means the account has children at the next level or the check failed,
    ''' and callers then reject it; bolExisteCnt True means Leer_CtaContab found the exact key.
    ''' </summary>
    Private bolExisteNivInf As Boolean
    Private bolExisteCnt As Boolean



#End Region


#Region "Sub txtCc3_KeyDown"
    Private Sub txtCc3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc3.KeyDown
        Dim intLength As Integer
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            intLength = Len(txtCc3.Text)
            Select Case intLength
                ' With txtCc3 empty strClave has 8 digits, so Verifica_Cc checks the second-level
                ' account for third-level children.
                Case 0
                    Call Verifica_Cc()
                    If bolExisteNivInf = True Then
                        MessageBox.Show("Sólo se permiten movimientos a último nivel." & Chr(13) & "La cuenta " & Chr(13) & strCtaContab & " " & strDesc & Chr(13) & "tiene subcuentas. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtCc3.Focus()
                        Exit Sub
                    End If
                    ' A missing account clears txtCc2 so that segment is typed again.
                    If bolExisteCnt = False Then
                        MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtCc2.Text = ""
                        txtCc2.Focus()
                        Exit Sub
                    End If

                ' Short entries are left-padded to four digits, e.g. "7" becomes "0007"; no lookup
                ' runs here, so a further Enter is needed to move on.
                Case 1, 2, 3
                    txtCc3.Text = StrDup(4 - Len(txtCc3.Text), "0") & txtCc3.Text

                ' Lengths 1 to 3 are caught by the earlier case, so this only applies to lengths
                ' outside that range.
                Case txtCc3.MaxLength
                    txtCc4.Focus()
            End Select
        End If
    End Sub
#End Region

#Region "SUB txtCc3_KeyPress"
    Private Sub txtCc3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc3.KeyPress
        ' Return, Tab and Escape are swallowed so they insert nothing; other characters pass only
        ' if they are digits or control characters such as Backspace.
        If e.KeyChar = Chr(Keys.Return) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = False AndAlso _
              Char.IsControl(e.KeyChar) = False Then
                e.Handled = True
            End If
        End If
    End Sub
#End Region

#Region "SUB txtCc3_GotFocus"
    Private Sub txtCc3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc3.GotFocus
        ' Redirects focus back to the first segment not ready: txtCc1 if empty, otherwise txtCc2,
        ' which is cleared when txtCc1 does not hold exactly four characters.
        Select Case Len(txtCc2.Text)
            Case 0
                Select Case Len(txtCc1.Text)
                    Case 0
                        txtCc1.Focus()
                    Case 4
                        txtCc2.Focus()
                    Case Else
                        txtCc2.Text = ""
                        txtCc2.Focus()
                End Select
            ' Only txtCc1's length is checked here; a non-empty txtCc2 of any length lets focus
            ' stay on txtCc3.
            Case Else
                Select Case Len(txtCc1.Text)
                    Case 4
                        txtCc3.Focus()
                    Case Else
                        txtCc2.Text = ""
                        txtCc2.Focus()
                End Select
        End Select
    End Sub
#End Region

#Region "SUB txtCc4_TextChanged"
    ''' <summary>
    ''' Runs on every edit, including the clearing after a failed lookup; that re-entry has length 0
    ''' and matches no case.
    ''' </summary>
    Private Sub txtCc4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc4.TextChanged
        Dim intLength As Integer

        intLength = Len(txtCc4.Text)

        Select Case intLength
            Case txtCc4.MaxLength
                strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text & " " & txtCc4.Text
                strNomCta = "EXEC sp_NomSubSubSub " & PreparaStr(strCtaContab)
                Call Leer_NomCta()
                ' VB compares a string with Nothing as an empty string, so both Nothing (no row,
                ' or a failed query since Leer_NomCta resets it first) and "" take the error
                ' branch.
                If strCtaM123 <> Nothing Then
                    lblSub3.Text = strCtaM123.Trim
                    strDesc = strCtaM123.Trim
                    Exit Sub
                Else
                    MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCc4.Text = ""
                    txtCc4.SelectAll()
                    txtCc4.Focus()
                    Exit Sub
                End If
        End Select

    End Sub
#End Region

#Region "SUB txtCc4_KeyUp"
    Private Sub txtCc4_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc4.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCc3.Focus()
        End If
    End Sub
#End Region

#Region "SUB txtCc4_KeyDown"
    Private Sub txtCc4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc4.KeyDown
        Dim intLength As Integer
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            intLength = Len(txtCc4.Text)
            Select Case intLength
                ' With txtCc4 empty strClave has 12 digits, so a third-level account that has
                ' fourth-level children is rejected here.
                Case 0
                    Call Verifica_Cc()
                    If bolExisteNivInf = True Then
                        MessageBox.Show("Sólo se permiten movimientos a último nivel." & Chr(13) & "La cuenta " & Chr(13) & strCtaContab & " " & strDesc & Chr(13) & "tiene subcuentas. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtCc4.Focus()
                        Exit Sub
                    End If
                    If bolExisteCnt = False Then
                        MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtCc4.Text = ""
                        txtCc4.Focus()
                        Exit Sub
                    End If

                Case 1, 2, 3
                    txtCc4.Text = StrDup(4 - Len(txtCc4.Text), "0") & txtCc4.Text

                ' A complete key makes Verifica_Cc take its 16-digit case and refresh lblMayor,
                ' lblSub1 and lblSub2; its flags are not examined here.
                Case txtCc4.MaxLength
                    Call Verifica_Cc()
            End Select
        End If
    End Sub
#End Region

#Region "SUB txtCc4_KeyPress"
    Private Sub txtCc4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc4.KeyPress
        If e.KeyChar = Chr(Keys.Return) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = False AndAlso _
          Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
        Else
            ' Accepted characters are also passed to MyBase.OnKeyPress, which raises the form's
            ' own KeyPress event with the same arguments.
            MyBase.OnKeyPress(e)
        End If
    End Sub
#End Region

#Region "SUB txtCc4_GotFocus"
    Private Sub txtCc4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc4.GotFocus
        ' Only when txtCc3 is empty is focus sent back, to txtCc1 if it is empty, else txtCc2 if
        ' empty, else txtCc3.
        If Len(txtCc3.Text) = 0 Then
            If Len(txtCc2.Text) = 0 Then
                If Len(txtCc1.Text) = 0 Then
                    txtCc1.Focus()
                Else
                    txtCc2.Focus()
                End If
            Else
                txtCc3.Focus()
            End If
        End If
    End Sub
#End Region

#Region "FUNCIÓN ValidaCampos"
    ''' <summary>
    ''' Checks run in a fixed order and stop at the first failure, which beeps, sets an
    ''' ErrorProvider message, focuses the control and returns False; passing checks clear their
    ''' messages, and True is returned only when all pass.
    ''' </summary>
    Private Function ValidaCampos() As Boolean
        Dim intLenContab As Integer

        ValidaCampos = True

        If Len(txtFac.Text) = 0 Then
            Beep()
            ErrorProv.SetError(txtFac, "Este campo requiere información")
            txtFac.Focus()
            ValidaCampos = False
            Exit Function
        Else
            ErrorProv.SetError(txtFac, "")
        End If

        Call Leer_Prv()
        If bolExistePrv = False Then
            Beep()
            ErrorProv.SetError(txtPrv, "No existe el proveedor")
            txtPrv.Focus()
            ValidaCampos = False
            Exit Function
        Else
            ErrorProv.SetError(txtPrv, "")
        End If
        ' strTip is set just before Leer_Doc, and bolExisteDoc is read right after it; an existing
        ' document fails validation.
        strTip = "0"
        Call Leer_Doc()
        If bolExisteDoc = True Then
            Beep()
            ErrorProv.SetError(txtFac, "Ya existe el documento")
            txtFac.Focus()
            ValidaCampos = False
            Exit Function
        Else
            ErrorProv.SetError(txtFac, "")
        End If

        ' The totals are compared as text, so "100" and "100.00" count as different even though
        ' the amounts are equal.
        If txtTot.Text <> lblTotTot.Text Then
            Beep()
            ErrorProv.SetError(txtTot, "Importe diferente a TOTAL")
            ErrorProv.SetError(lblTotTot, "Importe diferente a Monto de Operación")
            txtTot.Focus()
            ValidaCampos = False
            Exit Function
        Else
            ErrorProv.SetError(txtTot, "")
            ErrorProv.SetError(lblTotTot, "")
        End If
    End Function
#End Region

#Region "SUB Verifica_Cc"
    Private Sub Verifica_Cc()
        Dim strCtaContabAnt1 As String
        Dim intLenContab As Integer

        ' If all four boxes are blank the method only moves focus to txtCc1 and leaves every flag
        ' as it was.
        strClave = (txtCc1.Text.Trim + txtCc2.Text.Trim + txtCc3.Text.Trim + txtCc4.Text.Trim).Trim

        If Len(strClave) = 0 Then
            txtCc1.Focus()
            Exit Sub
        End If

        Call Agregar_espacios()
        Call Inicializa_MensajeCuenta()

        ' Starting at True means any key length other than 8, 12 or 16, such as a single
        ' four-digit segment, is reported by callers as having subaccounts.
        bolExisteNivInf = True

        Select Case Len(strClave)
            ' Example: boxes "1105" and "0001" give strCtaContab "1105 0001"; "1105" is looked up
            ' for lblMayor, the key is restored, and the query looks for 14-character keys whose
            ' first 9 characters equal "1105 0001".
            Case 8

                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4)
                Call Leer_CtaContab()
                strDescContab = strDesc
                lblMayor.Text = strDesc
                strCtaContab = strCtaContabAnt

                strNivInf = "SELECT * FROM CntCat" & _
                    " WHERE LEFT(CntCat_Clave,9) = " & PreparaStr(strCtaContab) & _
                    " AND LEN(CntCat_Clave)= " & PreparaStr("14") & ""
                Call Leer_NivelInf()

            ' For "1105 0001 0002" the parents "1105" and "1105 0001" fill lblMayor and lblSub1;
            ' Mid from position 6 skips the space at position 5, and children are 19-character
            ' keys starting with the 14-character key.
            Case 12

                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4)
                Call Leer_CtaContab()

                strDescContab = strDesc
                lblMayor.Text = strDesc
                strCtaContab = strCtaContabAnt

                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4)
                Call Leer_CtaContab()

                strDescContab = strDesc
                lblSub1.Text = strDesc
                strCtaContab = strCtaContabAnt

                strNivInf = "SELECT * FROM CntCat" & _
                    " WHERE LEFT(CntCat_Clave,14) = " & PreparaStr(strCtaContab) & _
                    " AND LEN(CntCat_Clave)= " & PreparaStr("19") & ""
                Call Leer_NivelInf()

            ' A 16-digit key is the deepest level, so no child query runs; its three parents fill
            ' the labels and bolExisteNivInf is cleared.
            Case 16

                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4)
                Call Leer_CtaContab()

                strDescContab = strDesc
                lblMayor.Text = strDesc
                strCtaContab = strCtaContabAnt

                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4)
                Call Leer_CtaContab()

                strDescContab = strDesc
                lblSub1.Text = strDesc
                strCtaContab = strCtaContabAnt

                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4) & " " & Mid(strCtaContab, 11, 4)

                Call Leer_CtaContab()

                strDescContab = strDesc

                lblSub2.Text = strDesc
                strCtaContab = strCtaContabAnt

                bolExisteNivInf = False

        End Select

        ' strCtaContab is back to the full key by now, so this last read leaves bolExisteCnt and
        ' strDesc describing the entered account rather than a parent.
        Call Leer_CtaContab()

        strDescContab = strDesc
    End Sub
#End Region

#Region "SUB Agregar_espacios"
    ''' <summary>
    ''' Inserts a space between four-character groups, e.g. "110500010002" becomes "1105 0001 0002";
    ''' lengths not listed, such as 5 or 10, leave strCtaContab empty.
    ''' </summary>
    Private Sub Agregar_espacios()
        strClave = (txtCc1.Text.Trim + txtCc2.Text.Trim + txtCc3.Text.Trim + txtCc4.Text.Trim).Trim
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
#End Region

#Region "SUB Leer_NomCta"
    ''' <summary>
    ''' Runs the command text in strNomCta and keeps the first column of the first row in
    ''' strCtaM123; errors are shown and not rethrown.
    ''' </summary>
    Private Sub Leer_NomCta()
        Try
            strCtaM123 = Nothing
            cnnBDCntNomCta.ConnectionString = modstrcnnBDCnt
            cnnBDCntNomCta.Open()
            cmdNomCta = New SqlCommand(strNomCta, cnnBDCntNomCta)
            strCtaM123 = CStr(cmdNomCta.ExecuteScalar)
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdNomCta.Dispose()
            cnnBDCntNomCta.Close()
            cnnBDCntNomCta.Dispose()
        End Try

    End Sub
#End Region

#Region "SUB Leer_CtaContab"
    ''' <summary>
    ''' Looks up strCtaContab exactly and takes the trimmed description from the second column
    ''' (index 1); strDesc and bolExisteCnt are reset first, so no row or an error leaves "" and
    ''' False.
    ''' </summary>
    Private Sub Leer_CtaContab()
        strDesc = ""
        Try
            bolExisteCnt = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCuenta = "SELECT * FROM CntCat" & _
                " WHERE CntCat_Clave = " & PreparaStr(strCtaContab)
            cmdCuenta = New SqlCommand(strCuenta, cnnBDCnt)
            dapCuenta.SelectCommand = New SqlCommand(strCuenta, cnnBDCnt)
            darCuenta = cmdCuenta.ExecuteReader
            If darCuenta.HasRows Then
                If darCuenta.Read Then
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
#End Region

#Region "SUB Leer_NivelInf " '''Verifica si una subcuenta o sub3 tienen subcuentas abajo
    ''' <summary>
    ''' Only whether strNivInf returns any row matters; the rows themselves are never read.
    ''' </summary>
    Private Sub Leer_NivelInf()
        Try
            bolExisteNivInf = False
            cnnBDCnt2.ConnectionString = modstrcnnBDCnt
            cnnBDCnt2.Open()
            cmdNivInf = New SqlCommand(strNivInf, cnnBDCnt2)
            dapNivInf.SelectCommand = New SqlCommand(strNivInf, cnnBDCnt2)
            darNivInf = cmdNivInf.ExecuteReader
            If darNivInf.HasRows() Then
                bolExisteNivInf = True
            End If
        Catch exc As Exception
            ' A failed query counts as having subaccounts, so callers reject an account that could
            ' not be checked.
            bolExisteNivInf = True
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdNivInf.Dispose()
            dapNivInf.Dispose()
            If darNivInf IsNot Nothing Then darNivInf.Close()
            cnnBDCnt2.Close()
            cnnBDCnt2.Dispose()
        End Try

    End Sub
#End Region

End Class
