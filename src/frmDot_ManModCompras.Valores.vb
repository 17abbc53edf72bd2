' Keeps the purchase-capture form's tax breakdown and its accounting-account entry in step with
' what the user types. Asignar_Valores and Asignar_Valores2 take the gross amount in txtTot and
' split it into a taxable base and IVA for the band picked by rad1–rad4; Asignar_Valores2 also
' takes the two retentions out. Each path clears the fields first through Inicializar_Valores and
' ends in Calcular_Totales, which adds up the bands and shows them. When strTipTer is "05", the Im
' fields are used instead of the regular ones. The txtCc1–txtCc4 handlers build an account code
' four digits at a time, checking each level with a stored-procedure lookup before moving focus
' on.
Partial Public Class frmDot_ManModCompras
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Zeroes each decimal and clears its box, including both retentions, so callers must set
    ''' decIvaRet and decOtrRet after calling this, not before.
    ''' </summary>
    Private Sub Inicializar_Valores()
        txtDed.Text = ""
        decDed = 0
        txtVa15.Text = ""
        decVa15 = 0
        txtIva15.Text = ""
        decIva15 = 0
        txtIvaNa15.Text = ""
        decIvaNa15 = 0
        txtVa10.Text = ""
        decVa10 = 0
        txtIva10.Text = ""
        decIva10 = 0
        txtIvaNa10.Text = ""
        decIvaNa10 = 0
        ' When bolBanEx is True, the zero-rate and exempt values, and their Im counterparts
        ' further down, keep their earlier amounts, and the split formulas then subtract them from
        ' the total.
        If bolBanEx = True Then
        Else
            txtVa0.Text = ""
            decVa0 = 0
            txtIva0.Text = ""
            decIva0 = 0
            txtIvaNa0.Text = ""
            decIvaNa0 = 0
            txtVaEx.Text = ""
            decVaEx = 0
            txtIvaEx.Text = ""
            decIvaEx = 0
            txtIvaNaEx.Text = ""
            decIvaNaEx = 0
        End If
        lblTotVa.Text = ""
        decVaTot = 0
        lblTotIva.Text = ""
        decIvaTot = 0
        lblTotIvaNa.Text = ""
        decIvaNaTot = 0
        txtIvaRet.Text = ""
        decIvaRet = 0
        lblIvaTra.Text = ""
        lblTotTot.Text = ""
        decTotTot = 0
        lblOtrRet.Text = ""
        decOtrRet = 0

        decVaIm15 = 0
        decIvaIm15 = 0
        decIvaNaIm15 = 0
        decVaIm10 = 0
        decIvaIm10 = 0
        decIvaNaIm10 = 0
        If bolBanEx = True Then
        Else
            txtVa0.Text = ""
            decVaIm0 = 0
            txtIva0.Text = ""
            decIvaIm0 = 0
            txtIvaNa0.Text = ""
            decIvaNaIm0 = 0
            txtVaEx.Text = ""
            decVaImEx = 0
            txtIvaEx.Text = ""
            decIvaImEx = 0
            txtIvaNaEx.Text = ""
            decIvaNaImEx = 0
        End If
        decIvaDevDsc = 0
        decVaImTot = 0
        decIvaImTot = 0
        decIvaNaImTot = 0
    End Sub
    ''' <summary>
    ''' bolValor only drives the four header fields; the type and operation combos and the account
    ''' frame are switched off in both cases.
    ''' </summary>
    Private Sub ActivarInactivar_controles(ByVal bolValor As Boolean)
        lblRfc.Enabled = bolValor
        dtpFec.Enabled = bolValor
        lblNomPrv.Enabled = bolValor
        txtFac.Enabled = bolValor
        cmbTipTer.Enabled = False
        cmbTipOpe.Enabled = False
        fraCuenta.Enabled = False
    End Sub
    ''' <summary>
    ''' The zero-rate and exempt IVA boxes stay disabled because the split code always leaves their
    ''' tax at zero, as the total minus a base equal to the total.
    ''' </summary>
    Private Sub ActivarInactivar_diot(ByVal bolValor As Boolean)
        txtDed.Enabled = bolValor
        txtVa15.Enabled = bolValor
        txtVa10.Enabled = bolValor
        txtVa0.Enabled = bolValor
        txtVaEx.Enabled = bolValor
        txtIva15.Enabled = bolValor
        txtIva10.Enabled = bolValor
        txtIva0.Enabled = False
        txtIvaEx.Enabled = False
        txtIvaNa15.Enabled = bolValor
        txtIvaNa10.Enabled = bolValor
        txtIvaNa0.Enabled = False
        txtIvaNaEx.Enabled = False
    End Sub
    ''' <summary>
    ''' Splits a tax-inclusive total back into base and IVA for the checked band, with no
    ''' retentions; IVA is taken as the remainder so base plus IVA adds back to the total exactly.
    ''' </summary>
    Private Sub Asignar_Valores()
        Try
            ' Any text CDec cannot convert becomes zero, so a bad entry and a real zero both land
            ' on the same error below.
            decTot = CDec(txtTot.Text)
        Catch ex As Exception
            decTot = 0
        End Try
        If decTot = 0 Then
            Beep()
            ErrorProv.SetError(txtTot, "Debe indicar un valor diferente a cero")
            txtTot.Focus()
            Exit Sub
        End If
        ErrorProv.SetError(txtTot, "")
        ' Rewrites the parsed amount with thousands separators and two decimals, for example
        ' 1234.5 shows as 1,234.50.
        txtTot.Text = Format(decTot, "#,##0.00")

        ' Asignar_Valores2 sets these two retentions, so they are cleared before the plain split
        ' recomputes the total.
        decIvaRet = 0
        decOtrRet = 0

        ' With strTipTer "05", the Im variables hold the amounts; Calcular_Totales reads the same
        ' set.
        If strTipTer = "05" Then
            If rad1.Checked = True Then
                '1er caso: se toma el Base1 más el Null (decVa0 = decVaEx = 0)
                Inicializar_Valores()
                ' Example with decTot 100, mIva0 16 and no zero-rate or exempt amounts: 100 / 1.16
                ' = 86.2069, rounded to 86.21.
                decVaIm15 = ((decTot - decVaIm0 - decVaImEx) / (1 + (mIva0 / 100)))
                decVaIm15 = Math.Round(decVaIm15, 2)
                txtVa15.Text = Format(decVaIm15, "#,##0.00")
                ' Continuing the example, 100 − 86.21 = 13.79, so the shown base and IVA add up to
                ' exactly 100.00 despite the rounding.
                decIvaIm15 = decTot - decVaIm0 - decVaImEx - decVaIm15
                decIvaIm15 = Math.Round(decIvaIm15, 2)
                txtIva15.Text = Format(decIvaIm15, "#,##0.00")
                Calcular_Totales()
                txtVa15.Focus()
            ElseIf rad2.Checked = True Then
                '2do caso: se toma el Base2 más el Null (decVa0 = decVaEx = 0)
                Inicializar_Valores()
                decVaIm10 = ((decTot - decVaIm0 - decVaImEx) / (1 + (mIva1 / 100)))
                decVaIm10 = Math.Round(decVaIm10, 2)
                txtVa10.Text = Format(decVaIm10, "#,##0.00")
                decIvaIm10 = decTot - decVaIm0 - decVaImEx - decVaIm10
                decIvaIm10 = Math.Round(decIvaIm10, 2)
                txtIva10.Text = Format(decIvaIm10, "#,##0.00")
                Calcular_Totales()
                txtVa10.Focus()
            ElseIf rad3.Checked = True Then
                'Sólo equivale al decTot
                Inicializar_Valores()
                ' A zero-rate purchase puts the whole total into the base, so the IVA difference
                ' on the next line is zero.
                decVaIm0 = (decTot / 1)
                txtVa0.Text = Format(decVaIm0, "#,##0.00")
                decIvaIm0 = decTot - decVaIm0
                Calcular_Totales()
                txtVa0.Focus()
            ElseIf rad4.Checked = True Then
                'Sólo equivale al decTot
                Inicializar_Valores()
                decVaImEx = (decTot / 1)
                txtVaEx.Text = Format(decVaImEx, "#,##0.00")
                decIvaEx = decTot - decVaImEx
                Calcular_Totales()
                txtVaEx.Focus()
            End If
        Else
            If rad1.Checked = True Then
                '1er caso: se toma el Base1 más el Null (decVa0 = decVaEx = 0)
                Inicializar_Valores()
                ' Same split as the Im branch above, but on the regular variables; with bolBanEx
                ' False, decVa0 and decVaEx were just zeroed, so only decTot is divided.
                decVa15 = ((decTot - decVa0 - decVaEx) / (1 + (mIva0 / 100)))
                decVa15 = Math.Round(decVa15, 2)
                txtVa15.Text = Format(decVa15, "#,##0.00")
                decIva15 = decTot - decVa0 - decVaEx - decVa15
                decIva15 = Math.Round(decIva15, 2)
                txtIva15.Text = Format(decIva15, "#,##0.00")
                Calcular_Totales()
                txtVa15.Focus()
            ElseIf rad2.Checked = True Then
                '2do caso: se toma el Base2 más el Null (decVa0 = decVaEx = 0)
                Inicializar_Valores()
                decVa10 = ((decTot - decVa0 - decVaEx) / (1 + (mIva1 / 100)))
                decVa10 = Math.Round(decVa10, 2)
                txtVa10.Text = Format(decVa10, "#,##0.00")
                decIva10 = decTot - decVa0 - decVaEx - decVa10
                decIva10 = Math.Round(decIva10, 2)
                txtIva10.Text = Format(decIva10, "#,##0.00")
                Calcular_Totales()
                txtVa10.Focus()
            ElseIf rad3.Checked = True Then
                'Sólo equivale al decTot
                Inicializar_Valores()
                decVa0 = (decTot / 1)
                txtVa0.Text = Format(decVa0, "#,##0.00")
                decIva0 = decTot - decVa0
                Calcular_Totales()
                txtVa0.Focus()
            ElseIf rad4.Checked = True Then
                'Sólo equivale al decTot
                Inicializar_Valores()
                decVaEx = (decTot / 1)
                txtVaEx.Text = Format(decVaEx, "#,##0.00")
                decIvaEx = decTot - decVaEx
                Calcular_Totales()
                txtVaEx.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Solves for the base when the total typed is already net of IVA retention and the other
    ''' retention, so base + IVA − both retentions equals the total; these results are not rounded,
    ''' only formatted.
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
        End If
        ErrorProv.SetError(txtTot, "")
        txtTot.Text = Format(decTot, "#,##0.00")
        If strTipTer = "05" Then
            If rad1.Checked = True Then
                '1er caso: se toma el Base1 más el Null (decVa0 = decVaEx = 0)
                Inicializar_Valores()
                ' Total = base·(1 + r·(1 − mdecPivaR) − mdecPisrR), where r is mIva0/100. Example:
                ' total 100, mIva0 16, mdecPivaR 0.5, mdecPisrR 0.1 gives a divisor of 0.98 and a
                ' base of 102.0408.
                decVaIm15 = (decTot / ((1 + ((mIva0 / 100) * (1 - mdecPivaR))) - mdecPisrR))
                txtVa15.Text = Format(decVaIm15, "#,##0.00")
                decIvaIm15 = (decVaIm15 * mIva0) / 100
                txtIva15.Text = Format(decIvaIm15, "#,##0.00")
                ' In that example the IVA is 16.3265 and the IVA retention 8.1633; the next
                ' retention is 10.2041, and Calcular_Totales gives 102.0408 + 16.3265 − 8.1633 −
                ' 10.2041 = 100.
                decIvaRet = decIvaIm15 * mdecPivaR
                txtIvaRet.Text = Format(decIvaRet, "#,##0.00")
                decOtrRet = decVaIm15 * mdecPisrR
                lblOtrRet.Text = Format(decOtrRet, "#,##0.00")
                Calcular_Totales()
                txtVa15.Focus()
            ElseIf rad2.Checked = True Then
                '2do caso: se toma el Base2 más el Null (decVa0 = decVaEx = 0)
                Inicializar_Valores()
                decVaIm10 = (decTot / ((1 + ((mIva1 / 100) * (1 - mdecPivaR))) - mdecPisrR))
                txtVa10.Text = Format(decVaIm10, "#,##0.00")
                decIvaIm10 = (decVaIm10 * mIva1) / 100
                txtIva10.Text = Format(decIvaIm10, "#,##0.00")
                decIvaRet = decIvaIm10 * mdecPivaR
                txtIvaRet.Text = Format(decIvaRet, "#,##0.00")
                decOtrRet = decVaIm10 * mdecPisrR
                lblOtrRet.Text = Format(decOtrRet, "#,##0.00")
                Calcular_Totales()
                txtVa10.Focus()
            End If
        Else
            If rad1.Checked = True Then
                '1er caso: se toma el Base1 más el Null (decVa0 = decVaEx = 0)
                Inicializar_Valores()
                decVa15 = (decTot / ((1 + ((mIva0 / 100) * (1 - mdecPivaR))) - mdecPisrR))
                txtVa15.Text = Format(decVa15, "#,##0.00")
                decIva15 = (decVa15 * mIva0) / 100
                txtIva15.Text = Format(decIva15, "#,##0.00")
                decIvaRet = decIva15 * mdecPivaR
                txtIvaRet.Text = Format(decIvaRet, "#,##0.00")
                decOtrRet = decVa15 * mdecPisrR
                lblOtrRet.Text = Format(decOtrRet, "#,##0.00")
                Calcular_Totales()
                txtVa15.Focus()
            ElseIf rad2.Checked = True Then
                Inicializar_Valores()
                decVa10 = (decTot / ((1 + ((mIva1 / 100) * (1 - mdecPivaR))) - mdecPisrR))
                txtVa10.Text = Format(decVa10, "#,##0.00")
                decIva10 = (decVa10 * mIva1) / 100
                txtIva10.Text = Format(decIva10, "#,##0.00")
                decIvaRet = decIva10 * mdecPivaR
                txtIvaRet.Text = Format(decIvaRet, "#,##0.00")
                decOtrRet = decVa10 * mdecPisrR
                lblOtrRet.Text = Format(decOtrRet, "#,##0.00")
                Calcular_Totales()
                txtVa10.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sums the four bands of base, IVA and the third IVA column, then takes both retentions from
    ''' the grand total and shows every figure with two decimals.
    ''' </summary>
    Private Sub Calcular_Totales()
        ' Only one set of variables is summed: the Im fields under type "05", the regular fields
        ' otherwise.
        If strTipTer = "05" Then
            decVaTot = decVaIm15 + decVaIm10 + decVaIm0 + decVaImEx
            decIvaTot = decIvaIm15 + decIvaIm10 + decIvaIm0 + decIvaImEx
            decIvaNaTot = decIvaNaIm15 + decIvaNaIm10 + decIvaNaIm0 + decIvaNaImEx
        Else
            decVaTot = decVa15 + decVa10 + decVa0 + decVaEx
            decIvaTot = decIva15 + decIva10 + decIva0 + decIvaEx
            decIvaNaTot = decIvaNa15 + decIvaNa10 + decIvaNa0 + decIvaNaEx
        End If

        ' The third IVA column is added like creditable IVA; only decIvaRet and decOtrRet are
        ' taken off.
        decTotTot = decVaTot + decIvaTot + decIvaNaTot - decIvaRet - decOtrRet
        lblTotVa.Text = Format(decVaTot, "#,##0.00")
        lblTotIva.Text = Format(decIvaTot, "#,##0.00")
        lblTotIvaNa.Text = Format(decIvaNaTot, "#,##0.00")
        lblIvaTra.Text = Format(decIvaTot, "#,##0.00")
        txtIvaRet.Text = Format(decIvaRet, "#,##0.00")
        lblOtrRet.Text = Format(decOtrRet, "#,##0.00")
        lblTotTot.Text = Format(decTotTot, "#,##0.00")
        ' Under type "05", the sums move into the Im totals and the regular totals go back to zero
        ' after display, so the regular totals only ever hold non-"05" figures.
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
    ''' Splits the stored account code into four-digit levels with one separator character between
    ''' them. Only lengths 4, 9, 14 and 19 fill boxes; for example, "1105 0001 0002" (length 14)
    ''' gives 1105, 0001 and 0002. Any other length leaves all four boxes empty.
    ''' </summary>
    Private Sub Exhibe_CtaContab()
        strCtaContabX = strCtaContab.Trim
        txtCc1.Text = ""
        txtCc2.Text = ""
        txtCc3.Text = ""
        txtCc4.Text = ""
        ' The level-name labels are cleared here; filling the boxes afterwards fires the
        ' TextChanged lookups, which can write the names back.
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
    Private Sub Inicializa_MensajeCuenta()
        lblMayor.Text = ""
        lblSub1.Text = ""
        lblSub2.Text = ""
        lblSub3.Text = ""
    End Sub
    ''' <summary>
    ''' Turns the outcome of the connection test into a red or blue status message and into the
    ''' flags staCnx, modIntCnx and modStaCnx, which are "1"/1 only when the test returned an empty
    ''' string.
    ''' </summary>
    Private Sub Conexion_a_Contabilidad()
        Dim estado_conexion As String
        'Probando la conexion 
        estado_conexion = PruebaConexion_BDCnt()
        If estado_conexion <> "" Then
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
        modStaCnx = staCnx
    End Sub
    ''' <summary>
    ''' Returns an empty string when cnnBDCnt is already open or opens without error, and otherwise
    ''' the exception message; Conexion_a_Contabilidad reads that difference.
    ''' </summary>
    Public Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String

        'abrir conexion a la base de datos
        If cnnBDCnt.State <> ConnectionState.Open Then
            ' On this path the connection is only opened to test it: the Finally block closes and
            ' disposes it whether the open works or fails, after the return value is fixed.
            Try
                cnnBDCnt.ConnectionString = modstrcnnBDCnt
                cnnBDCnt.Open()
                Return ""
            Catch ex As Exception
                Return ex.Message
            Finally
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Lets only digits and control keys such as Backspace into the major-account box.
    ''' </summary>
    Private Sub txtCc1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc1.KeyPress
        ' Enter, Tab and Escape are swallowed so they type nothing; moving between boxes is
        ' handled in KeyDown and KeyUp.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Moves on to the sub-account only once four digits are typed; otherwise focus stays here.
    ''' </summary>
    Private Sub txtCc1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc1.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCc1.Text) = 4 Then
                txtCc2.Focus()
            Else
                txtCc1.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' The lookup fires only when the box is full, so partial input never reaches the database.
    ''' </summary>
    Private Sub txtCc1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc1.TextChanged
        If Len(txtCc1.Text) = txtCc1.MaxLength Then
            strCtaContab = txtCc1.Text
            ' PreparaStr wraps the typed code before it goes into the EXEC text.
            strNomCta = "EXEC sp_NomMayor " & PreparaStr(strCtaContab)
            Leer_NomCta()
            ' Comparing a String with Nothing through <> treats Nothing as empty text, so an empty
            ' name also counts as a missing account.
            If strCtaM123 <> Nothing Then
                lblMayor.Text = strCtaM123.Trim
                txtCc2.Focus()
            Else
                MessageBox.Show("No existe la cuenta de mayor " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCc1.SelectAll()
                txtCc1.Focus()
            End If
        End If
    End Sub
    Private Sub txtCc2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc2.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter or Down on the second level either rejects an empty level, pads a short one, or moves
    ''' on when the level is full.
    ''' </summary>
    Private Sub txtCc2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc2.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Select Case Len(txtCc2.Text)
                ' An empty sub-account would post to the major account, which is refused;
                ' Leer_CtaContab is run first only so the message can show that account's
                ' description.
                Case 0
                    strCtaContab = txtCc1.Text
                    Leer_CtaContab()
                    strDescContab = strDesc
                    MessageBox.Show("No se permiten movimientos a nivel cuenta de mayor. " & vbCr & "La cuenta " & txtCc1.Text & " " & strDesc & vbCr & "es una cuenta de mayor. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCc2.Focus()
                ' Left-pads with zeros, so "7" becomes "0007"; filling the box this way fires the
                ' TextChanged lookup.
                Case 1, 2, 3
                    txtCc2.Text = StrDup(4 - Len(txtCc2.Text), "0") & txtCc2.Text
                Case txtCc2.MaxLength
                    txtCc3.Focus()
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Looks up the two-level code, formed as major + space + sub-account, matching the layout
    ''' Exhibe_CtaContab splits apart.
    ''' </summary>
    Private Sub txtCc2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc2.TextChanged
        If Len(txtCc2.Text) = txtCc2.MaxLength Then
            strCtaContab = txtCc1.Text & " " & txtCc2.Text
            strNomCta = "EXEC sp_NomSub " & PreparaStr(strCtaContab)
            Leer_NomCta()
            If strCtaM123 <> Nothing Then
                lblSub1.Text = strCtaM123.Trim
                txtCc3.Focus()
            Else
                MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Clearing the text fires TextChanged again, but at length zero it fails the
                ' MaxLength test, so the lookup does not loop.
                txtCc2.Text = ""
                txtCc2.SelectAll()
                txtCc2.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' KeyUp still fires for Up and Escape even though KeyPress swallows Escape, so these keys step
    ''' back one level.
    ''' </summary>
    Private Sub txtCc2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc2.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCc1.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Stops the user from entering a sub-account before a major account by sending focus back.
    ''' </summary>
    Private Sub txtCc2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc2.GotFocus
        If Len(txtCc1.Text) = 0 Then
            txtCc1.Focus()
        End If
    End Sub
    ''' <summary>
    ''' On an empty third level, Verifica_Cc decides whether the two-level account can be used as it
    ''' stands.
    ''' </summary>
    Private Sub txtCc3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc3.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Select Case Len(txtCc3.Text)
                Case 0
                    Verifica_Cc()
                    ' Only an account without lower levels that also exists is accepted; that case
                    ' does nothing more and leaves focus here.
                    If bolExisteNivInf = False Then
                        If bolExisteCnt = True Then

                        Else
                            MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtCc2.Text = ""
                            txtCc2.Focus()
                        End If
                    Else
                        ' The account has subaccounts, so a third level is required and focus
                        ' stays on this box.
                        MessageBox.Show("Sólo se permiten movimientos a último nivel." & vbCr & "La cuenta " & vbCr & strCtaContab & " " & strDesc & vbCr & "tiene subcuentas. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtCc3.Focus()
                    End If
                ' Pads a short third level with zeros as in txtCc2_KeyDown, which fires the lookup
                ' below.
                Case 1, 2, 3
                    txtCc3.Text = StrDup(4 - Len(txtCc3.Text), "0") & txtCc3.Text
                Case txtCc3.MaxLength
                    txtCc4.Focus()
            End Select
        End If
    End Sub
    Private Sub txtCc3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc3.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same check as the second level, now on the three-part code joined by spaces.
    ''' </summary>
    Private Sub txtCc3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc3.TextChanged
        If Len(txtCc3.Text) = txtCc3.MaxLength Then
            strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text
            strNomCta = "EXEC sp_NomSubSub " & PreparaStr(strCtaContab)
            Leer_NomCta()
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
    ''' Steps back to the second level, as txtCc2_KeyUp does for the first.
    ''' </summary>
    Private Sub txtCc3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc3.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCc2.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Keeps the levels in order: with no sub-account, focus goes to the first empty or valid
    ''' earlier box.
    ''' </summary>
    Private Sub txtCc3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc3.GotFocus
        If Len(txtCc2.Text) = 0 Then
            If Len(txtCc1.Text) = 0 Then
                txtCc1.Focus()
            ElseIf Len(txtCc1.Text) = 4 Then
                txtCc2.Focus()
            Else
                ' A major account that is neither empty nor four long cannot take a sub-account,
                ' so the second level is cleared and gets focus.
                txtCc2.Text = ""
                txtCc2.Focus()
            End If
        ElseIf Len(txtCc1.Text) = 4 Then
            txtCc3.Focus()
        Else
            ' The sub-account is filled but the major account is not four long, so the sub-account
            ' is cleared so it is entered again after a complete major account.
            txtCc2.Text = ""
            txtCc2.Focus()
        End If
    End Sub
End Class
