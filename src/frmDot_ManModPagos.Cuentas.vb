' Validates a four-part accounting account typed into txtCc1 to txtCc4 against the CntCat catalog,
' and spreads a typed total across tax buckets for the payment form. Each segment box accepts only
' digits and pads short entries to four digits on Enter or Down. Once a box is full it looks up
' the segment name through a stored procedure. Verifica_Cc then joins the segments, fills the
' level labels and decides whether the account is at the last level. The lookups share form-level
' strings such as strCtaContab and strDesc as both input and output, so each caller sets them
' before the call and reads them right after. Asignar_Valores or Asignar_Valores2 fill the bucket
' fields and then call Calcular_Totales, and ValidaCampos compares that result with the typed
' total.
Imports System.Data.SqlClient
Imports System.Math
Partial Public Class frmDot_ManModPagos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs only when the box reaches MaxLength, so the zero padding done in KeyDown also triggers
    ''' it; the first three segments are joined with single spaces, e.g. "1105", "0001", "0002" give
    ''' "1105 0001 0002", and the result is passed to sp_NomSubSub.
    ''' </summary>
    Private Sub txtCc3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCc3.TextChanged
        'Valida que el texto capturado sea un cuenta existente
        If Len(Me.txtCc3.Text) = Me.txtCc3.MaxLength Then
            strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text
            strNomCta = "EXEC sp_NomSubSub " & PreparaStr(strCtaContab)
            Leer_NomCta()
            ' Leer_NomCta leaves strCtaM123 as Nothing when no row comes back or an error occurs;
            ' VB string comparison treats Nothing and an empty string alike, so an empty name also
            ' counts as a missing account.
            If strCtaM123 <> Nothing Then
                lblSub2.Text = strCtaM123.Trim()
                txtCc4.Focus()
            Else
                MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Clearing the text raises TextChanged again, but the empty length is below
                ' MaxLength, so no second lookup runs.
                txtCc3.Text = ""
                txtCc3.SelectAll()
                txtCc3.Focus()
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Up or Escape steps back to the previous segment, the reverse of the Enter and Down handling
    ''' in KeyDown.
    ''' </summary>
    Private Sub txtCc3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc3.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCc2.Focus()
        End If
    End Sub

    Private Sub txtCc3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc3.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            'Valida que el texto capturado sea vacio
            Select Case Len(Me.txtCc3.Text)
                ' An empty third segment means the account ends at two levels, so it is checked as
                ' typed; a posting account must exist and have no children, which Verifica_Cc
                ' reports through bolExisteNivInf and bolExisteCnt.
                Case 0
                    Verifica_Cc()
                    If bolExisteNivInf = True Then 'La cuenta contable tiene subcuentas
                        MessageBox.Show("Sólo se permiten movimientos a último nivel." & Chr(13) & "La cuenta " & Chr(13) & strCtaContab & " " & strDesc & Chr(13) & "tiene subcuentas. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error) 'Mensaje de error
                        Me.txtCc3.Focus()
                        Exit Sub
                    Else
                        If bolExisteCnt = False Then  'La cuenta contable  no existe en el catálogo
                            MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error) 'Mensaje de error
                            ' A two-level account that does not exist is corrected in the second
                            ' segment, so that segment is cleared and focused.
                            Me.txtCc2.Text = ""
                            Me.txtCc2.Focus()
                            Exit Sub
                        End If
                    End If
                Case 1, 2, 3
                    ' Left-pads with zeros to four characters, e.g. "37" becomes "0037"; assigning
                    ' Text raises TextChanged, which does the lookup when four equals MaxLength.
                    Me.txtCc3.Text = StrDup(4 - Len(Me.txtCc3.Text), "0") & Me.txtCc3.Text
                Case Me.txtCc3.MaxLength
                    Me.txtCc4.Focus()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Enter, Tab and Escape are swallowed so they insert nothing into the box; otherwise only
    ''' digits and control keys such as Backspace get through.
    ''' </summary>
    Private Sub txtCc3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc3.KeyPress
        If (e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27)) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps the segments filled in order: if the second segment is empty or txtCc1 is not four
    ''' characters, focus goes back to the segment that must be completed first.
    ''' </summary>
    Private Sub txtCc3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc3.GotFocus
        If Len(Me.txtCc2.Text) = 0 Then
            If Len(txtCc1.Text) = 0 Then
                txtCc1.Focus()
            Else
                If Len(txtCc1.Text) = 4 Then
                    txtCc2.Focus()
                Else
                    txtCc2.Text = ""
                    txtCc2.Focus()
                End If
            End If
        Else
            If Len(Me.txtCc1.Text) = 4 Then
                Me.txtCc3.Focus()
            Else
                Me.txtCc2.Text = ""
                Me.txtCc2.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same lookup as the third segment but over all four, through sp_NomSubSubSub; on success the
    ''' name also goes to strDesc, which the subaccount message in KeyDown shows.
    ''' </summary>
    Private Sub txtCc4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCc4.TextChanged
        If Len(Me.txtCc4.Text) = Me.txtCc4.MaxLength Then
            strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text & " " & txtCc4.Text
            strNomCta = "EXEC sp_NomSubSubSub " & PreparaStr(strCtaContab)
            Leer_NomCta()
            If strCtaM123 <> Nothing Then
                lblSub3.Text = strCtaM123.Trim()
                strDesc = strCtaM123.Trim
            Else
                MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCc4.Text = ""
                txtCc4.SelectAll()
                txtCc4.Focus()
                Exit Sub
            End If
        End If
    End Sub

    Private Sub txtCc4_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc4.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCc3.Focus()
        End If
    End Sub

    Private Sub txtCc4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc4.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            'Valida que el texto capturado sea vacio
            Select Case Len(Me.txtCc4.Text)
                ' An empty fourth segment means a three-level account, accepted only if it exists
                ' and has no children at the fourth level.
                Case 0
                    Verifica_Cc()
                    If bolExisteNivInf = True Then 'La cuenta contable tiene subcuentas
                        MessageBox.Show("Sólo se permiten movimientos a último nivel." & Chr(13) & "La cuenta " & Chr(13) & strCtaContab & " " & strDesc & Chr(13) & "tiene subcuentas. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error) 'Mensaje de error
                        Me.txtCc4.Focus()
                        Exit Sub
                    Else
                        If bolExisteCnt = False Then  'La cuenta contable  no existe en el catálogo
                            MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error) 'Mensaje de error
                            Me.txtCc4.Text = ""
                            Me.txtCc4.Focus()
                            Exit Sub
                        End If
                    End If
                Case 1, 2, 3
                    Me.txtCc4.Text = StrDup(4 - Len(Me.txtCc4.Text), "0") & Me.txtCc4.Text
                Case Me.txtCc4.MaxLength
                    ' When the whole key is sixteen digits, Verifica_Cc fills the three parent
                    ' labels and clears bolExisteNivInf without running a child query.
                    Verifica_Cc()
            End Select
        End If
    End Sub

    Private Sub txtCc4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc4.KeyPress
        If (e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27)) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
                ' Accepted keys are passed to the form's OnKeyPress, which raises the form's own
                ' KeyPress event with the same arguments.
                MyBase.OnKeyPress(e)
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Redirects only when the third segment is empty, sending focus to the first earlier segment
    ''' that still needs input.
    ''' </summary>
    Private Sub txtCc4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc4.GotFocus
        If Len(Me.txtCc3.Text) = 0 Then
            If Len(Me.txtCc2.Text) = 0 Then
                If Len(txtCc1.Text) = 0 Then
                    txtCc1.Focus()
                Else
                    Me.txtCc2.Focus()
                End If
            Else
                Me.txtCc3.Focus()
            End If
        End If
    End Sub

    Private Sub Verifica_Cc()
        'Verifica que la cuenta capturada exista y no tenga subcuentas
        strClave = (Me.txtCc1.Text.Trim() & Me.txtCc2.Text.Trim() & Me.txtCc3.Text.Trim() & Me.txtCc4.Text.Trim).Trim
        ' An entirely empty account sends focus to txtCc1 and leaves bolExisteNivInf and
        ' bolExisteCnt as the last check set them.
        If Len(strClave) <> 0 Then 'Si capturaron información
            Agregar_espacios() 'Rellena con ceros el nivel
            Inicializa_MensajeCuenta()
            ' Starts as True, so any key length not handled below, such as a bare four-digit key,
            ' is treated as having subaccounts and the callers refuse it.
            bolExisteNivInf = True
            ' The joined key has four digits per segment, so 8, 12 and 16 digits mean two, three
            ' and four segments.
            Select Case Len(strClave)
                Case Is = 8
                    ' Leer_CtaContab reads its key from strCtaContab, so the full account is
                    ' saved, replaced by a parent prefix for the lookup, and restored before the
                    ' next step.
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4)
                    Leer_CtaContab()
                    strDescContab = (strDesc)
                    lblMayor.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    ' Searches one level down: with strCtaContab "1105 0001" (9 characters), a
                    ' child key such as "1105 0001 0003" is 14 characters long and starts with
                    ' that prefix.
                    strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,9) = " & PreparaStr(strCtaContab) & " AND LEN(CntCat_Clave)= " & PreparaStr("14") & ""
                    Leer_NivelInf()
                Case Is = 12
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4)
                    Leer_CtaContab()
                    strDescContab = (strDesc)
                    lblMayor.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    strCtaContabAnt = strCtaContab
                    ' Position 5 of the spaced key holds a space, so the second segment starts at
                    ' 6 and the third at 11.
                    strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4)
                    Leer_CtaContab()
                    strDescContab = (strDesc)
                    lblSub1.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    ' Children of a three-level key are 19 characters long: the 14-character
                    ' prefix, a space and four digits.
                    strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,14) = " & PreparaStr(strCtaContab) & " AND LEN(CntCat_Clave)= " & PreparaStr("19") & ""
                    Leer_NivelInf()
                Case Is = 16
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4)
                    Leer_CtaContab()
                    strDescContab = (strDesc)
                    lblMayor.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4)
                    Leer_CtaContab()
                    strDescContab = (strDesc)
                    lblSub1.Text = strDesc
                    strCtaContab = strCtaContabAnt

                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4) & " " & Mid(strCtaContab, 11, 4)
                    Leer_CtaContab()
                    strDescContab = (strDesc)
                    lblSub2.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    ' Four segments is the deepest level the boxes allow, so no child query runs
                    ' and the account counts as last-level.
                    bolExisteNivInf = False
            End Select
            ' strCtaContab holds the full account again here, so this sets bolExisteCnt and
            ' strDesc for the account itself.
            Leer_CtaContab()
            strDescContab = (strDesc)
        Else
            Me.txtCc1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Exact match on CntCat_Clave, taking the second column as the description; strDesc and
    ''' bolExisteCnt are reset first, so a miss or an error leaves an empty description and False.
    ''' </summary>
    Private Sub Leer_CtaContab()
        strDesc = ""
        Try
            bolExisteCnt = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCuenta = "SELECT * FROM CntCat WHERE CntCat_Clave = " & PreparaStr(strCtaContab)
            cmdCuenta = New SqlCommand(strCuenta, cnnBDCnt)
            dapCuenta.SelectCommand = New SqlCommand(strCuenta, cnnBDCnt)
            darCuenta = cmdCuenta.ExecuteReader
            If darCuenta.HasRows Then
                If darCuenta.Read Then
                    strDesc = darCuenta.GetString(1).Trim
                    bolExisteCnt = True 'Encontro la cuenta contable que deseaba
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            ' Each call opens its own connection, so the shared command, reader and connection
            ' fields are released here whatever the outcome.
            If cmdCuenta IsNot Nothing Then cmdCuenta.Dispose()
            dapCuenta.Dispose()
            If darCuenta IsNot Nothing Then darCuenta.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs whatever EXEC text the caller put in strNomCta and keeps the first column of the first
    ''' row; with no row, strCtaM123 stays Nothing.
    ''' </summary>
    Private Sub Leer_NomCta()
        strCtaM123 = Nothing
        Try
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

    ''' <summary>
    ''' Rebuilds strCtaContab as space-separated four-digit groups, e.g. "1105000100020004" becomes
    ''' "1105 0001 0002 0004"; any length not listed leaves it empty.
    ''' </summary>
    Private Sub Agregar_espacios()
        strClave = (Me.txtCc1.Text.Trim() & Me.txtCc2.Text.Trim() & Me.txtCc3.Text.Trim() & Me.txtCc4.Text.Trim).Trim
        strCtaContab = ""
        Select Case Len(strClave)
            Case 1, 2, 4
                strCtaContab = Mid(strClave, 1, 4)
            Case Is = 8
                strCtaContab = Mid(strClave, 1, 4) & " " & Mid(strClave, 5, 4)
            Case Is = 12
                strCtaContab = Mid(strClave, 1, 4) & " " & Mid(strClave, 5, 4) & " " & Mid(strClave, 9, 4)
            Case Is = 16
                strCtaContab = Mid(strClave, 1, 4) & " " & Mid(strClave, 5, 4) & " " & Mid(strClave, 9, 4) & " " & Mid(strClave, 13, 4)
        End Select
    End Sub

    ''' <summary>
    ''' Any row returned by the query in strNivInf means the account has children.
    ''' </summary>
    Private Sub Leer_NivelInf()
        Try
            bolExisteNivInf = False
            cnnBDCnt2.ConnectionString = modstrcnnBDCnt
            cnnBDCnt2.Open()
            cmdNivInf = New SqlCommand(strNivInf, cnnBDCnt2)
            dapNivInf.SelectCommand = New SqlCommand(strNivInf, cnnBDCnt2)
            darNivInf = cmdNivInf.ExecuteReader
            If darNivInf.HasRows Then
                bolExisteNivInf = True 'La cuenta tiene subcuentas
            End If
        Catch exc As Exception
            ' An error counts as having children, so the callers refuse the account instead of
            ' accepting one that was never checked.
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

    ''' <summary>
    ''' Distributes the typed total across the tax buckets in the same proportions the buckets have
    ''' in the document total in lblImp, then recomputes the totals.
    ''' </summary>
    Private Sub Asignar_Valores()
        Try
            decTot = CDec(txtTot.Text)
        Catch ex As Exception
            decTot = 0
        End Try
        ' A blank, unparsable or zero total is refused before any bucket changes.
        If decTot = 0 Then
            Beep()
            ErrorProv.SetError(txtTot, "Debe indicar un valor diferente a cero")
            txtTot.Focus()
            Exit Sub
        Else
            ErrorProv.SetError(txtTot, "")
        End If
        ' Reformatting puts txtTot in the same form as lblTotTot, which ValidaCampos compares as
        ' text.
        txtTot.Text = Format(decTot, "#,##0.00")
        decIvaRet = 0
        decOtrRet = 0

        'Calcula los %
        Try
            decDocTot = CDec(lblImp.Text)
        Catch ex As Exception
            decDocTot = 0
        End Try
        ' A zero or unparsable document total becomes 1 so the shares below never divide by zero;
        ' each share then equals the bucket amount itself.
        If decDocTot = 0 Then
            decDocTot = 1
        End If
        ' Type "05" keeps its amounts in the Im variables and every other type uses the plain set;
        ' both branches compute the shares the same way.
        If strTipTer = "05" Then
            decPor15 = (decVaIm15 + decIvaIm15) / decDocTot
            decPor10 = (decVaIm10 + decIvaIm10) / decDocTot
            decPorNa15 = decIvaNaIm15 / decDocTot
            decPorNa10 = decIvaNaIm10 / decDocTot
            decPor0 = decVaIm0 / decDocTot
            decPorEx = decVaImEx / decDocTot
        Else
            decPor15 = (decVa15 + decIva15) / decDocTot
            decPor10 = (decVa10 + decIva10) / decDocTot
            decPorNa15 = decIvaNa15 / decDocTot
            decPorNa10 = decIvaNa10 / decDocTot
            decPor0 = decVa0 / decDocTot
            decPorEx = decVaEx / decDocTot
        End If
        Inicializar_Valores()
        If strTipTer = "05" Then
            ' Each share includes tax, so the base is found by dividing by one plus the rate: with
            ' the whole total of 1150 in this bucket and mIva0 at 15, the base is 1000 and the tax
            ' 150.
            decVaIm15 = (decTot * decPor15) / ((1) + (mIva0 / 100))
            txtVa15.Text = Format(decVaIm15, "#,##0.00")
            decIvaIm15 = (decVaIm15 * mIva0) / 100
            txtIva15.Text = Format(decIvaIm15, "#,##0.00")
            ' The non-creditable tax is scaled by its share directly, with no base to back out.
            decIvaNaIm15 = decTot * decPorNa15
            txtIvaNa15.Text = Format(decIvaNaIm15, "#,##0.00")

            decVaIm10 = (decTot * decPor10) / ((1) + (mIva1 / 100))
            txtVa10.Text = Format(decVaIm10, "#,##0.00")
            decIvaIm10 = (decVaIm10 * mIva1) / 100
            txtIva10.Text = Format(decIvaIm10, "#,##0.00")
            decIvaNaIm10 = decTot * decPorNa10
            txtIvaNa10.Text = Format(decIvaNaIm10, "#,##0.00")
            decVaIm0 = (decTot * decPor0) / (1)
            txtVa0.Text = Format(decVaIm0, "#,##0.00")
            decIvaIm0 = 0
            decVaImEx = (decTot * decPorEx) / (1)
            txtVaEx.Text = Format(decVaImEx, "#,##0.00")
            decIvaImEx = 0
        Else
            decVa15 = (decTot * decPor15) / ((1) + (mIva0 / 100))
            txtVa15.Text = Format(decVa15, "#,##0.00")
            decIva15 = (decVa15 * mIva0) / 100
            txtIva15.Text = Format(decIva15, "#,##0.00")
            decIvaNa15 = decTot * decPorNa15
            txtIvaNa15.Text = Format(decIvaNa15, "#,##0.00")

            decVa10 = (decTot * decPor10) / ((1) + (mIva1 / 100))
            txtVa10.Text = Format(decVa10, "#,##0.00")
            decIva10 = (decVa10 * mIva1) / 100
            txtIva10.Text = Format(decIva10, "#,##0.00")
            decIvaNa10 = decTot * decPorNa10
            txtIvaNa10.Text = Format(decIvaNa10, "#,##0.00")
            decVa0 = (decTot * decPor0) / (1)
            txtVa0.Text = Format(decVa0, "#,##0.00")
            decIva0 = 0
            decVaEx = (decTot * decPorEx) / (1)
            txtVaEx.Text = Format(decVaEx, "#,##0.00")
            decIvaEx = 0
        End If
        Calcular_Totales()
    End Sub

    ''' <summary>
    ''' Treats the typed total as the net amount after both retentions and rebuilds the base from
    ''' it.
    ''' </summary>
    Private Sub Asignar_Valores2()
        Try
            decTot = CDec(txtTot.Text)
        Catch ex As Exception
            decTot = 0
        End Try
        If decTot = 0 Then
            Beep()
            ErrorProv.SetError(txtTot, "Debe indicar un valor diferente a cero")
            txtTot.Focus()
            Exit Sub
        Else
            ErrorProv.SetError(txtTot, "")
        End If
        txtTot.Text = Format(decTot, "#,##0.00")
        If decVa15 <> 0 Then
            Inicializar_Valores()
            ' Dividing by 0.95 matches base plus tax minus two 10% retentions: a total of 950
            ' gives a base of 1000, and with mIva0 at 15 the tax is 150 and each retention 100, so
            ' Calcular_Totales gives 1000 + 150 - 100 - 100 = 950.
            decVa15 = decTot / 0.95
            txtVa15.Text = Format(decVa15, "#,##0.00")
            decIva15 = (decVa15 * mIva0) / 100
            txtIva15.Text = Format(decIva15, "#,##0.00")

            decIvaRet = decVa15 * 0.1
            txtIvaRet.Text = Format(decIvaRet, "#,##0.00")
            decOtrRet = decVa15 * 0.1
            lblOtrRet.Text = Format(decOtrRet, "#,##0.00")
        End If
        ' Runs after the 15 block, so when both bases are non-zero its retention values replace
        ' the ones set above.
        If decVa10 <> 0 Then
            Inicializar_Valores()
            decVa10 = decTot / 0.9
            txtVa10.Text = Format(decVa10, "#,##0.00")
            decIva10 = (decVa10 * mIva1) / 100
            txtIva10.Text = Format(decIva10, "#,##0.00")

            decIvaRet = decVa10 * 0.1
            txtIvaRet.Text = Format(decIvaRet, "#,##0.00")
            decOtrRet = decVa10 * 0.1
            lblOtrRet.Text = Format(decOtrRet, "#,##0.00")
        End If


        ' The zero-rate and exempt buckets are cleared, so on this path only the 15 and 10 buckets
        ' carry amounts.
        decVa0 = 0
        txtVa0.Text = Format(decVa0, "#,##0.00")
        decIva0 = 0
        decVaEx = 0
        txtVaEx.Text = Format(decVaEx, "#,##0.00")
        decIvaEx = 0

        Calcular_Totales()
    End Sub

    ''' <summary>
    ''' The net total is base plus creditable tax plus non-creditable tax, minus both retentions;
    ''' lblIvaTra shows all tax charged.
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
        ' For type "05" the sums move into the Im totals and the plain totals are reset after the
        ' labels are set, so later code reads that type's totals only from the Im variables.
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
    ''' Checks run in order and stop at the first failure, which sets the error marker and moves
    ''' focus to that field.
    ''' </summary>
    Private Function ValidaCampos() As Boolean
        'Verifica que la factura no sea vacia
        If Len(Me.txtFac.Text) = 0 Then
            Beep()
            ErrorProv.SetError(txtFac, "Este campo requiere información")
            txtFac.Focus()
            Return False
        Else
            ErrorProv.SetError(txtFac, "")
        End If


        ' Leer_Prv sets bolExistePrv for the supplier that this check reads.
        Leer_Prv()
        If bolExistePrv = False Then
            Beep()
            ErrorProv.SetError(txtPrv, "No existe el proveedor")
            txtPrv.Focus()
            Return False
        Else
            ErrorProv.SetError(txtPrv, "")
        End If

        ' Compares formatted text, so the typed total must equal the computed one to the cent,
        ' both in the "#,##0.00" form.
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
