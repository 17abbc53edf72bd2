' Validates a four-segment ledger account typed into txtCc1 to txtCc4 and, through ValidaCampos,
' checks the purchase header fields. Segments are joined with single spaces into strCtaContab, for
' example "1100 0001 0002 0003", and that key is looked up in CntCat. Verifica_Cc fills the level
' labels with the parent accounts' descriptions and uses Leer_NivelInf to find out whether the
' typed account still has child accounts, because only last-level accounts are accepted. The
' lookup routines do not return values: they talk to their callers through form fields such as
' strCtaContab, strDesc, strCtaM123, bolExisteCnt and bolExisteNivInf, so each call must come
' after the fields it reads have been set.
Imports System.Data.SqlClient
Partial Public Class frmDot_ManModCompras
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each lookup routine has its own connection, which it opens, closes and disposes per call;
    ''' the next call reuses the same object by assigning ConnectionString again before Open.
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
    ''' <summary>
    ''' Result flags written by the lookup routines and read by the key handlers and ValidaCampos.
    ''' </summary>
    Private bolExistePrv As Boolean
    Private strNomCta As String
    Private strCtaM123 As String
    Private strDesc As String
    Private strCtaContabAnt As String
    Private bolExisteNivInf As Boolean
    Private bolExisteCnt As Boolean

    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider

    Private Sub txtCc4_TextChanged(ByVal sender As System.Object, _
     ByVal e As System.EventArgs) Handles txtCc4.TextChanged

        ' Runs the name lookup only once the last segment is full, so partial typing does not
        ' query the database.
        If Len(txtCc4.Text) = txtCc4.MaxLength Then
            strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text & " " & txtCc4.Text
            strNomCta = "EXEC sp_NomSubSubSub @Clave"
            Leer_NomCta()
            ' VB treats Nothing and "" as equal here, so an empty name from sp_NomSubSubSub is
            ' also reported as a missing account.
            If strCtaM123 <> Nothing Then
                Me.lblSub3.Text = strCtaM123.Trim()
                Me.strDesc = strCtaM123.Trim()
            Else
                MessageBox.Show("No existe la cuenta contable " & strCtaContab, _
                                "Cuenta contable no autorizada", _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Clearing the text fires TextChanged again, but a length of 0 no longer matches
                ' MaxLength, so the lookup does not repeat.
                txtCc4.Text = ""
                txtCc4.SelectAll()
                txtCc4.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc4_KeyUp(ByVal sender As System.Object, _
        ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc4.KeyUp

        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCc3.Focus()

        End If
    End Sub
    Private Sub txtCc4_KeyDown(ByVal sender As System.Object, _
    ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc4.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' An empty last segment asks whether the three-segment account can take entries
            ' directly; a short entry is zero-padded; a full entry is verified.
            Select Case Len(txtCc4.Text)
                Case 0
                    Dim strMensaje As String
                    Call Verifica_Cc()
                    ' Verifica_Cc leaves bolExisteNivInf True when children exist, when the child
                    ' query fails, or when the key length matches none of its cases, and all of
                    ' these are rejected here.
                    If bolExisteNivInf = True Then
                        strMensaje = "Sólo se permiten movimientos a último nivel." & Chr(13) _
                                 & "La cuenta " & Chr(13) & strCtaContab & " " & strDesc & Chr(13) & _
                                "tiene subcuentas. "
                        MessageBox.Show(strMensaje, _
                                        "Cuenta contable no autorizada", _
                                         MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtCc4.Focus()
                    ElseIf bolExisteCnt = False Then
                        MessageBox.Show("No existe la cuenta contable " & strCtaContab, _
                                        "Cuenta contable no autorizada", _
                                         MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtCc4.Text = ""
                        txtCc4.Focus()
                    End If
                Case 1, 2, 3
                    ' Left-pads with zeros, for example "7" becomes "0007". If MaxLength is 4, the
                    ' new text reaches it and TextChanged runs the name lookup.
                    txtCc4.Text = StrDup(4 - Len(txtCc4.Text), "0") & txtCc4.Text
                Case txtCc4.MaxLength
                    Call Verifica_Cc()
            End Select
        End If
    End Sub

    Private Sub txtCc4_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc4.KeyPress

        ' Enter, Tab and Escape are swallowed so they insert nothing; navigation is handled in
        ' KeyDown and KeyUp.
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            MyBase.OnKeyPress(e)
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtCc4_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCc4.GotFocus

        ' Keeps entry in order: if an earlier segment is empty, focus moves back to the first
        ' empty one.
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
    Private Sub Verifica_Cc()


        ' strClave has no separators, so its length (8, 12 or 16) tells how many 4-character
        ' segments were entered.
        strClave = (txtCc1.Text.Trim() & txtCc2.Text.Trim() & _
                    txtCc3.Text.Trim() & txtCc4.Text.Trim()).Trim()

        If Len(strClave) <> 0 Then
            Call Agregar_espacios()
            Call Inicializa_MensajeCuenta()
            ' Defaults to "has subaccounts", so any length not handled below is treated as not
            ' last level.
            bolExisteNivInf = True

            Select Case Len(strClave)
                Case 8
                    ' Leer_CtaContab reads strCtaContab, so the full key is saved, replaced by the
                    ' parent key for the lookup, and restored afterwards.
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4)
                    Call Leer_CtaContab()
                    strDescContab = strDesc
                    Me.lblMayor.Text = strDesc
                    strCtaContab = strCtaContabAnt

                    ' Looks for children of a two-segment key: their first 9 characters, "AAAA
                    ' BBBB", match and their full length is 14, "AAAA BBBB CCCC".
                    strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,9) = " & _
                                "@Clave" & " AND LEN(CntCat_Clave)= " & _
                                PreparaStr("14") & ""
                    Call Leer_NivelInf()

                Case 12
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4)
                    Call Leer_CtaContab()
                    strDescContab = strDesc
                    Me.lblMayor.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    strCtaContabAnt = strCtaContab
                    ' Positions 1-4 and 6-9 skip the separator at position 5, so "1100 0001 0002"
                    ' yields the parent "1100 0001".
                    strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4)
                    Call Leer_CtaContab()
                    strDescContab = strDesc
                    Me.lblSub1.Text = strDesc
                    strCtaContab = strCtaContabAnt

                    ' Children of a three-segment key match its first 14 characters and are 19
                    ' characters long.
                    strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,14) = " _
                                & "@Clave" & " AND LEN(CntCat_Clave)= " & _
                                PreparaStr("19") & ""
                    Call Leer_NivelInf()

                Case 16
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4)
                    Call Leer_CtaContab()
                    strDescContab = strDesc
                    Me.lblMayor.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4)
                    Call Leer_CtaContab()
                    strDescContab = strDesc
                    Me.lblSub1.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4) & " " _
                                 & Mid(strCtaContab, 6, 4) & " " & Mid(strCtaContab, 11, 4)
                    Call Leer_CtaContab()
                    strDescContab = strDesc
                    Me.lblSub2.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    ' A four-segment key is the deepest level, so no child query is run.
                    bolExisteNivInf = False

            End Select


            ' After the parent lookups, checks the full key itself, setting bolExisteCnt and
            ' strDesc for the KeyDown handler.
            Call Leer_CtaContab()
            strDescContab = strDesc
        Else
            txtCc1.Focus()
        End If

    End Sub
    Private Sub Leer_CtaContab()

        ' Blank description and bolExisteCnt False are the results left behind when no row is
        ' found or the query fails.
        Me.strDesc = ""
        Try
            bolExisteCnt = False
            Me.cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCuenta = "SELECT * FROM CntCat WHERE CntCat_Clave = @Clave"
            cmdCuenta = New SqlCommand(strCuenta, cnnBDCnt)
            cmdCuenta.Parameters.AddWithValue("@Clave", strCtaContab)
            dapCuenta.SelectCommand = New SqlCommand(strCuenta, cnnBDCnt)
            dapCuenta.SelectCommand.Parameters.AddWithValue("@Clave", strCtaContab)
            darCuenta = cmdCuenta.ExecuteReader()

            If darCuenta.HasRows Then
                If darCuenta.Read Then
                    ' Only the first matching row is read, and its second column is taken as the
                    ' description.
                    Me.strDesc = darCuenta.GetString(1).Trim()
                    Me.bolExisteCnt = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString())
        Finally
            If cmdCuenta IsNot Nothing Then cmdCuenta.Dispose()
            dapCuenta.Dispose()
            If darCuenta IsNot Nothing Then darCuenta.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    Private Sub Leer_NomCta()
        ' Reset so that a failed query, or one that returns no row, leaves Nothing for the caller
        ' to report.
        strCtaM123 = Nothing
        Try
            Me.cnnBDCntNomCta.ConnectionString = modstrcnnBDCnt
            cnnBDCntNomCta.Open()
            cmdNomCta = New SqlCommand(strNomCta, cnnBDCntNomCta)
            cmdNomCta.Parameters.AddWithValue("@Clave", strCtaContab)
            strCtaM123 = cmdNomCta.ExecuteScalar
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString())
        Finally
            cmdNomCta.Dispose()
            cnnBDCntNomCta.Close()
            cnnBDCntNomCta.Dispose()
        End Try
    End Sub
    Private Sub Agregar_espacios()

        strClave = (txtCc1.Text.Trim() & txtCc2.Text.Trim() & _
                    txtCc3.Text.Trim() & txtCc4.Text.Trim()).Trim()

        ' Lengths other than 1, 2, 4, 8, 12 or 16, such as 3 or 5, leave strCtaContab empty.
        strCtaContab = ""
        Select Case Len(strClave)
            Case 1, 2, 4
                strCtaContab = Mid(strClave, 1, 4)
            Case 8
                ' Splits strClave into 4-character groups joined by spaces, for example "11000001"
                ' becomes "1100 0001".
                strCtaContab = Mid(strClave, 1, 4) & " " & _
                               Mid(strClave, 5, 4)
            Case 12
                strCtaContab = Mid(strClave, 1, 4) & " " & _
                               Mid(strClave, 5, 4) & " " & _
                               Mid(strClave, 9, 4)
            Case 16
                strCtaContab = Mid(strClave, 1, 4) & " " & _
                               Mid(strClave, 5, 4) & " " & _
                               Mid(strClave, 9, 4) & " " & _
                               Mid(strClave, 13, 4)
        End Select

    End Sub
    Private Sub Leer_NivelInf()

        Try
            ' Starts at False so only returned child rows set it to True.
            Me.bolExisteNivInf = False
            Me.cnnBDCnt2.ConnectionString = modstrcnnBDCnt
            cnnBDCnt2.Open()
            cmdNivInf = New SqlCommand(strNivInf, cnnBDCnt2)
            cmdNivInf.Parameters.AddWithValue("@Clave", strCtaContab)
            dapNivInf.SelectCommand = New SqlCommand(strNivInf, cnnBDCnt2)
            dapNivInf.SelectCommand.Parameters.AddWithValue("@Clave", strCtaContab)
            darNivInf = cmdNivInf.ExecuteReader()

            If darNivInf.HasRows Then
                bolExisteNivInf = True
            End If
        Catch exc As Exception
            ' A failed query counts as "has subaccounts", so the account is refused rather than
            ' accepted unchecked.
            bolExisteNivInf = True
            MessageBox.Show(exc.Message.ToString())
        Finally
            If cmdNivInf IsNot Nothing Then cmdNivInf.Dispose()
            dapNivInf.Dispose()
            If darNivInf IsNot Nothing Then darNivInf.Close()
            cnnBDCnt2.Close()
            cnnBDCnt2.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Each check stops at the first failure: it beeps, marks the control with ErrorProv, focuses
    ''' it and returns False. Messages from earlier checks that passed are cleared.
    ''' </summary>
    Private Function ValidaCampos() As Boolean

        If Len(Me.txtFac.Text) = 0 Then
            Beep()
            ErrorProv.SetError(Me.txtFac, "Este campo requiere información")
            Me.txtFac.Focus()
            Return False
        Else
            ErrorProv.SetError(Me.txtFac, "")
        End If

        ' Leer_Prv reports through bolExistePrv whether the supplier exists.
        Call Leer_Prv()
        If bolExistePrv = False Then
            Beep()
            ErrorProv.SetError(Me.txtPrv, "No existe el proveedor")
            txtPrv.Focus()
            Return False
        Else
            ErrorProv.SetError(Me.txtPrv, "")
        End If

        ' strTip is set to 0 before Leer_Doc2 runs, and Leer_Doc2 reports the result through
        ' bolExisteDoc.
        strTip = 0
        Call Leer_Doc2()
        If bolExisteDoc = True Then
            ErrorProv.SetError(Me.txtFac, "")
        Else
            Beep()
            ErrorProv.SetError(Me.txtFac, "No existe el documento")
            Me.txtFac.Focus()
            Return False
        End If

        ' The totals are compared as text, so "100.00" and "100" count as different amounts.
        If txtTot.Text <> Me.lblTotTot.Text Then
            Beep()
            ErrorProv.SetError(Me.txtTot, "Importe diferente a TOTAL")
            ErrorProv.SetError(Me.lblTotTot, "Importe diferente a Monto de Operación")
            Me.txtTot.Focus()
            Return False
        Else
            ErrorProv.SetError(Me.txtTot, "")
            ErrorProv.SetError(Me.lblTotTot, "")
            Return True
        End If


    End Function

End Class
