' Splits an invoice's gross total (txtTot) into taxable base, VAT and withholdings for one rate
' bucket, shows them on the form and totals them. It also handles an accounting code typed in four
' 4-digit segments, each looked up level by level, and tests the accounting database connection.
' Asignar_Valores and Asignar_Valores2 read the total, call Inicializar_Valores to clear the
' buckets, compute the bucket picked by rad1–rad4 and then call Calcular_Totales. When strTipTer
' is "05" the amounts go into the Im-named fields instead of the plain ones, and Calcular_Totales
' moves the totals into the Im totals. The segment handlers share strCtaContab, strNomCta and
' strCtaM123 with Leer_NomCta, so the query text must be set before each call and the result read
' right after.
Partial Public Class frmDot_Factura
    Inherits Form

    ''' <summary>
    ''' Zeroes every bucket and clears its box before a recalculation. When bolBanEx is True, the 0%
    ''' and exempt amounts (plain and Im) and their boxes keep their values, so the calculations can
    ''' subtract them from the total.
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
        If bolBanEx = False Then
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

        ' The Im fields have no boxes of their own; they share the 15% and 10% boxes already
        ' cleared above.
        decVaIm15 = 0
        decIvaIm15 = 0
        decIvaNaIm15 = 0

        decVaIm10 = 0
        decIvaIm10 = 0
        decIvaNaIm10 = 0

        If bolBanEx = False Then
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
    ''' Only the first four controls follow bolValor; the two combos and fraCuenta are disabled
    ''' whatever is passed.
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
    ''' The VAT and non-creditable VAT boxes for 0% and exempt stay disabled in every case, since
    ''' those buckets carry no tax to type.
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
    ''' Works backwards from the gross total to base and VAT for the selected rate. Text that CDec
    ''' cannot parse becomes 0, which raises the error and returns before any bucket is touched.
    ''' </summary>
    Private Sub Asignar_Valores()
        Try
            decTot = CDec(txtTot.Text)
        Catch ex As Exception
            decTot = 0
        End Try
        If decTot = 0 Then
            Beep()
            ErrorProv.SetError(txtTot, "Debe indicar un valor diferente a cero")
            txtTot.Focus()
            Return
        Else
            ErrorProv.SetError(txtTot, "")
        End If
        ' Rewrites the accepted total with thousands separators and two decimals, e.g. 1234.5
        ' becomes "1,234.50".
        txtTot.Text = Format(decTot, "#,##0.00")

        ' Withholdings start at zero here; only the freight branches of the non-"05" path set
        ' decIvaRet again.
        decIvaRet = 0
        decOtrRet = 0

        ' Supplier type "05" fills the Im-named fields; every other type fills the plain ones.
        If strTipTer = "05" Then '******GASOLINERAS******
            If rad1.Checked Then   ' 15% de IVA ***SUSPENDIDO****
                If chkFlete.Checked = False Then
                    Inicializar_Valores()
                    ' Inicializar_Valores has just run, so the 0% and exempt amounts subtracted
                    ' here are nonzero only when bolBanEx kept them. With decTot 116 and mIva0 16,
                    ' the base is 116 / 1.16 = 100.00.
                    decVaIm15 = (decTot - decVaIm0 - decVaImEx) / (1 + (mIva0 / 100))
                    decVaIm15 = Math.Round(decVaIm15, 2)
                    txtVa15.Text = Format(decVaIm15, "#,##0.00")
                    ' VAT is taken as the remainder, not as base × rate, so base plus VAT equals
                    ' the total to the cent after the base is rounded.
                    decIvaIm15 = decTot - decVaIm0 - decVaImEx - decVaIm15
                    decIvaIm15 = Math.Round(decIvaIm15, 2)
                    txtIva15.Text = Format(decIvaIm15, "#,##0.00")
                    Calcular_Totales()
                    txtVa15.Focus()
                Else
                    Inicializar_Valores()
                    ' This freight branch uses a fixed divisor instead of the rate and computes
                    ' VAT from the rounded base, so base plus VAT need not equal the total.
                    decVaIm15 = (decTot - decVaIm0 - decVaImEx) / 1.11
                    ' Adding half a cent before rounding pushes the base up: 100.004 becomes
                    ' 100.009 and rounds to 100.01.
                    decVaIm15 = Math.Round(decVaIm15 + 0.005, 2)
                    txtVa15.Text = Format(decVaIm15, "#,##0.00")
                    decIvaIm15 = (decVaIm15 * mIva0) / 100
                    decIvaIm15 = Math.Round(decIvaIm15, 2)
                    txtIva15.Text = Format(decIvaIm15, "#,##0.00")
                    Calcular_Totales()
                    txtVa15.Focus()
                End If
            ElseIf rad2.Checked Then   ' 11% de IVA *** 15% imp. restaur***
                If chkFlete.Checked = False Then
                    Inicializar_Valores()
                    decVaIm10 = (decTot - decVaIm0 - decVaImEx) / (1 + (mIva1 / 100))
                    decVaIm10 = Math.Round(decVaIm10, 2)
                    txtVa10.Text = Format(decVaIm10, "#,##0.00")
                    decIvaIm10 = decTot - decVaIm0 - decVaImEx - decVaIm10
                    decIvaIm10 = Math.Round(decIvaIm10, 2)
                    txtIva10.Text = Format(decIvaIm10, "#,##0.00")
                    Calcular_Totales()
                    txtVa10.Focus()
                Else
                    Inicializar_Valores()
                    decVaIm10 = (decTot - decVaIm0 - decVaImEx) / 1.11
                    decVaIm10 = Math.Round(decVaIm10 + 0.005, 2)
                    txtVa10.Text = Format(decVaIm10, "#,##0.00")
                    decIvaIm10 = (decVaIm10 * mIva1) / 100
                    decIvaIm10 = Math.Round(decIvaIm10, 2)
                    txtIva10.Text = Format(decIvaIm10, "#,##0.00")
                    Calcular_Totales()
                    txtVa10.Focus()
                End If
            ElseIf rad3.Checked Then   ' Tasa 0%
                Inicializar_Valores()
                ' Dividing by 1 puts the whole total in the base, which leaves VAT at zero on the
                ' next line.
                decVaIm0 = decTot / 1
                txtVa0.Text = Format(decVaIm0, "#,##0.00")
                decIvaIm0 = decTot - decVaIm0
                Calcular_Totales()
                txtVa0.Focus()
            ElseIf rad4.Checked Then   ' Exento
                Inicializar_Valores()
                ' As with 0%, the whole total becomes the exempt base.
                decVaImEx = decTot / 1
                txtVaEx.Text = Format(decVaImEx, "#,##0.00")
                decIvaEx = decTot - decVaImEx
                Calcular_Totales()
                txtVaEx.Focus()
            End If
        Else    '******OTROS TIPOS DE PROVEEDOR******
            If rad1.Checked Then   ' 15% de IVA ***SUSPENDIDO****
                If chkFlete.Checked = False Then
                    Inicializar_Valores()
                    decVa15 = (decTot - decVa0 - decVaEx) / (1 + (mIva0 / 100))
                    decVa15 = Math.Round(decVa15, 2)
                    txtVa15.Text = Format(decVa15, "#,##0.00")
                    decIva15 = decTot - decVa0 - decVaEx - decVa15
                    decIva15 = Math.Round(decIva15, 2)
                    txtIva15.Text = Format(decIva15, "#,##0.00")
                    Calcular_Totales()
                    txtVa15.Focus()
                Else
                    Inicializar_Valores()
                    ' Divides by (1 + VAT% − freight withholding%) using the unrounded base, so
                    ' base + VAT − withholding rebuilds the total. With decTot 112, mIva0 16 and
                    ' mdecPfleR 4: base 100, VAT 16, withholding 4, and 100 + 16 − 4 = 112.
                    decVa15 = decTot / (1 + (mIva0 / 100) - (mdecPfleR / 100))
                    txtVa15.Text = Format(decVa15, "#,##0.00")
                    decIva15 = (decVa15 * mIva0) / 100
                    txtIva15.Text = Format(decIva15, "#,##0.00")
                    decIvaRet = (decVa15 * mdecPfleR) / 100
                    txtIvaRet.Text = Format(decIvaRet, "#,##0.00")
                    Calcular_Totales()
                    txtVa15.Focus()
                End If
            ElseIf rad2.Checked Then   ' 11% de IVA *** 15% imp. restaur***
                If chkFlete.Checked = False Then
                    Inicializar_Valores()
                    decVa10 = (decTot - decVa0 - decVaEx) / (1 + (mIva1 / 100))
                    ' The base is rounded to the cent and the remainder tax absorbs the
                    ' difference.
                    decVa10 = Math.Round(decVa10, 2)
                    txtVa10.Text = Format(decVa10, "#,##0.00")
                    decIva10 = decTot - decVa0 - decVaEx - decVa10
                    decIva10 = Math.Round(decIva10, 2)
                    txtIva10.Text = Format(decIva10, "#,##0.00")
                    Calcular_Totales()
                    txtVa10.Focus()
                Else
                    Inicializar_Valores()
                    ' Whatever the fixed divisor yields, the withholding below is derived so that
                    ' the net in Calcular_Totales comes back to decTot.
                    decVa10 = (decTot - decVa0 - decVaEx) / 1.06
                    decVa10 = Math.Round(decVa10, 2)
                    txtVa10.Text = Format(decVa10, "#,##0.00")
                    decIva10 = (decVa10 * mIva1) / 100
                    decIva10 = Math.Round(decIva10, 2)
                    txtIva10.Text = Format(decIva10, "#,##0.00")
                    ' Withholding is whatever base plus VAT exceed the total. With decTot 106 and
                    ' mIva1 16: base 100, VAT 16, withholding 10, net 106.
                    decIvaRet = decVa10 + decIva10 - decTot
                    txtIvaRet.Text = Format(decIvaRet, "#,##0.00")
                    Calcular_Totales()
                    txtVa10.Focus()
                End If
            ElseIf rad3.Checked Then   ' Tasa 0%
                Inicializar_Valores()
                ' Whole total to the 0% base, as in the "05" path.
                decVa0 = decTot / 1
                txtVa0.Text = Format(decVa0, "#,##0.00")
                decIva0 = decTot - decVa0
                Calcular_Totales()
                txtVa0.Focus()
            ElseIf rad4.Checked Then   ' Exento
                Inicializar_Valores()
                decVaEx = decTot / 1
                txtVaEx.Text = Format(decVaEx, "#,##0.00")
                decIvaEx = decTot - decVaEx
                Calcular_Totales()
                txtVaEx.Focus()
            End If
        End If


    End Sub
    ''' <summary>
    ''' Grosses up a total that already has VAT and income withholdings taken off. Unlike mIva0 and
    ''' mIva1, mdecPivaR and mdecPisrR are used as fractions. No rounding is done, and only rad1 and
    ''' rad2 are handled; any other selection leaves the buckets as they were.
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
            Return
        Else
            ErrorProv.SetError(txtTot, "")
        End If
        txtTot.Text = Format(decTot, "#,##0.00")

        '--------OPERCIONES TERCEROS
        If strTipTer = "05" Then
            If rad1.Checked Then   ' 15% de IVA
                Inicializar_Valores()
                ' Net = base × (1 + rate × (1 − pivaR) − pisrR), solved for base. With mIva0 16,
                ' mdecPivaR 0.5, mdecPisrR 0.1 and decTot 98: divisor 0.98, base 100, VAT 16, VAT
                ' withheld 8, other withheld 10, and 100 + 16 − 8 − 10 = 98.
                decVaIm15 = decTot / ((1 + ((mIva0 / 100) * (1 - mdecPivaR))) - mdecPisrR)
                txtVa15.Text = Format(decVaIm15, "#,##0.00")
                decIvaIm15 = (decVaIm15 * mIva0) / 100
                txtIva15.Text = Format(decIvaIm15, "#,##0.00")
                decIvaRet = decIvaIm15 * mdecPivaR
                txtIvaRet.Text = Format(decIvaRet, "#,##0.00")
                decOtrRet = decVaIm15 * mdecPisrR
                lblOtrRet.Text = Format(decOtrRet, "#,##0.00")
                Calcular_Totales()
                txtVa15.Focus()
            ElseIf rad2.Checked Then   ' 11% de IVA
                Inicializar_Valores()
                ' Same gross-up with the second rate.
                decVaIm10 = decTot / ((1 + ((mIva1 / 100) * (1 - mdecPivaR))) - mdecPisrR)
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
        Else                     '----------OTROS TERCEROS
            If rad1.Checked Then   ' 15% de IVA
                Inicializar_Valores()
                ' Same formula as the "05" branch, written into the plain fields.
                decVa15 = decTot / ((1 + ((mIva0 / 100) * (1 - mdecPivaR))) - mdecPisrR)
                txtVa15.Text = Format(decVa15, "#,##0.00")
                decIva15 = (decVa15 * mIva0) / 100
                txtIva15.Text = Format(decIva15, "#,##0.00")
                decIvaRet = decIva15 * mdecPivaR
                txtIvaRet.Text = Format(decIvaRet, "#,##0.00")
                decOtrRet = decVa15 * mdecPisrR
                lblOtrRet.Text = Format(decOtrRet, "#,##0.00")
                Calcular_Totales()
                txtVa15.Focus()
            ElseIf rad2.Checked Then   ' 11% de IVA
                Inicializar_Valores()
                ' Same formula with the second rate, into the plain fields.
                decVa10 = decTot / ((1 + ((mIva1 / 100) * (1 - mdecPivaR))) - mdecPisrR)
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
    ''' Adds the four rate buckets of whichever field set the current supplier type uses, then shows
    ''' the totals.
    ''' </summary>
    Private Sub Calcular_Totales()
        If strTipTer = "05" Then ' GASOLINERAS
            decVaTot = decVaIm15 + decVaIm10 + decVaIm0 + decVaImEx
            decIvaTot = decIvaIm15 + decIvaIm10 + decIvaIm0 + decIvaImEx
            decIvaNaTot = decIvaNaIm15 + decIvaNaIm10 + decIvaNaIm0 + decIvaNaImEx
        Else     ' OTROS TERCEROS
            decVaTot = decVa15 + decVa10 + decVa0 + decVaEx
            decIvaTot = decIva15 + decIva10 + decIva0 + decIvaEx
            decIvaNaTot = decIvaNa15 + decIvaNa10 + decIvaNa0 + decIvaNaEx
        End If
        ' Net payable is all bases and taxes minus both withholdings; this is the figure the
        ' calculations above bring back to decTot.
        decTotTot = decVaTot + decIvaTot + decIvaNaTot - decIvaRet - decOtrRet
        lblTotVa.Text = Format(decVaTot, "#,##0.00")
        lblTotIva.Text = Format(decIvaTot, "#,##0.00")
        lblTotIvaNa.Text = Format(decIvaNaTot, "#,##0.00")
        ' Transferred VAT shows the same amount as total VAT.
        lblIvaTra.Text = Format(decIvaTot, "#,##0.00")
        txtIvaRet.Text = Format(decIvaRet, "#,##0.00")
        lblOtrRet.Text = Format(decOtrRet, "#,##0.00")
        lblTotTot.Text = Format(decTotTot, "#,##0.00")

        ' For "05" the totals are moved into the Im totals and the plain totals reset. The labels
        ' are already written, so the display is unchanged, but the plain totals hold only
        ' non-"05" amounts; decTotTot is not moved.
        If strTipTer = "05" Then ' GASOLINERAS
            decVaImTot = decVaTot
            decVaTot = 0
            decIvaImTot = decIvaTot
            decIvaTot = 0
            decIvaNaImTot = decIvaNaTot
            decIvaNaTot = 0
        End If
    End Sub

    ''' <summary>
    ''' Splits a stored code of 4-digit segments joined by one separator character. Lengths 4, 9, 14
    ''' and 19 give one to four segments, read at positions 1, 6, 11 and 16 to skip the separators;
    ''' for example "1105 0001 0002" fills three boxes. Any other length leaves all boxes blank.
    ''' </summary>
    Private Sub Exhibe_CtaContab()
        strCtaContabX = strCtaContab.Trim
        txtCc1.Text = ""
        txtCc2.Text = ""
        txtCc3.Text = ""
        txtCc4.Text = ""
        ' Labels are cleared first, so the lookups started by filling the boxes below can refill
        ' them.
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
        ' Filling the boxes fires their TextChanged handlers, which overwrite strCtaContab with
        ' partial codes; the trimmed full code saved at the start is put back here.
        strCtaContab = strCtaContabX
    End Sub


    Private Sub Inicializa_MensajeCuenta()
        lblMayor.Text = ""
        lblSub1.Text = ""
        lblSub2.Text = ""
        lblSub3.Text = ""
    End Sub

    ''' <summary>
    ''' A nonempty result from the test is an error message and marks the interface inactive. The
    ''' status goes to the label, its tooltip and the flags staCnx, modIntCnx and modStaCnx.
    ''' </summary>
    Private Sub Conexion_a_Contabilidad()
        If PruebaConexion_BDCnt("", "", "") <> "" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada.  " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & _
                                "Sin conexión a la Base de Datos.")
            staCnx = "0"
            modIntCnx = 0
        Else
            lblMsgBD.ForeColor = Color.Blue
            lblMsgBD.Text = "Interfase a Contabilidad Activada.  " & modstrBDCnt & " con conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Activada." & Chr(13) & _
                                "Con conexión a la Base de Datos.")
            staCnx = "1"
            modIntCnx = 1
        End If
        modStaCnx = staCnx
    End Sub
    ''' <summary>
    ''' Returns "" when the connection opens or is already open, and the exception text when opening
    ''' fails. The Finally block closes the connection on both paths, so a successful test leaves it
    ''' closed.
    ''' </summary>
    Public Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String

        If cnnBDCnt.State <> ConnectionState.Open Then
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
        End If
        Return ""
    End Function

    ''' <summary>
    ''' The name lookup runs only once the box is full. An empty or Nothing strCtaM123 after
    ''' Leer_NomCta counts as not found, since VB treats the two as equal in string comparison.
    ''' </summary>
    Private Sub txtCc1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc1.TextChanged
        If Len(txtCc1.Text) = txtCc1.MaxLength Then
            strCtaContab = txtCc1.Text
            strNomCta = "EXEC sp_NomMayor " & PreparaStr(strCtaContab)
            Leer_NomCta()
            If strCtaM123 <> vbNullString Then
                lblMayor.Text = strCtaM123.Trim
                txtCc2.Focus()
            Else
                MessageBox.Show("No existe la cuenta de mayor " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCc1.SelectAll()
                txtCc1.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter or Down moves to the next segment only when four characters are typed.
    ''' </summary>
    Private Sub txtCc1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc1.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            If Len(txtCc1.Text) = 4 Then
                txtCc2.Focus()
            Else
                txtCc1.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter, Tab and Escape are swallowed so they insert nothing. Any other key passes only if it
    ''' is a digit or a control character such as Backspace.
    ''' </summary>
    Private Sub txtCc1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc1.KeyPress
        Select Case e.KeyChar
            Case Chr(Keys.Enter), Chr(Keys.Tab), Chr(Keys.Escape)
                e.Handled = True
            Case Else
                If Char.IsNumber(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
                    e.Handled = True
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Second level: the two segments are joined with a space, the same layout Exhibe_CtaContab
    ''' splits. On failure the box is cleared; that fires this handler again with length 0, so no
    ''' second lookup runs.
    ''' </summary>
    Private Sub txtCc2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc2.TextChanged
        If Len(txtCc2.Text) = txtCc2.MaxLength Then
            strCtaContab = txtCc1.Text & " " & txtCc2.Text
            strNomCta = "EXEC sp_NomSub " & PreparaStr(strCtaContab)
            Leer_NomCta()
            If strCtaM123 <> vbNullString Then
                lblSub1.Text = strCtaM123.Trim
                txtCc3.Focus()
            Else
                MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCc2.Text = ""
                txtCc2.SelectAll()
                txtCc2.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc2.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then txtCc1.Focus()
    End Sub

    ''' <summary>
    ''' On Enter or Down: an empty segment is refused because postings at major-account level are
    ''' not allowed. A short one is left-padded, e.g. "7" becomes "0007"; that assignment fires
    ''' TextChanged, which runs the lookup if the box is then full.
    ''' </summary>
    Private Sub txtCc2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc2.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            Select Case Len(txtCc2.Text)
                Case 0
                    strCtaContab = txtCc1.Text
                    Leer_CtaContab()
                    ' strDesc is read as left by Leer_CtaContab for the major account and is also
                    ' copied to strDescContab.
                    strDescContab = strDesc
                    MessageBox.Show("No se permiten movimientos a nivel cuenta de mayor. " & _
                                    Chr(13) & "La cuenta " & txtCc1.Text & " " & strDesc & _
                                    Chr(13) & "es una cuenta de mayor. ", _
                                    "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCc2.Focus()
                Case 1, 2, 3
                    txtCc2.Text = StrDup(4 - Len(txtCc2.Text), "0") & txtCc2.Text
                Case txtCc2.MaxLength
                    txtCc3.Focus()
            End Select
        End If
    End Sub

    Private Sub txtCc2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc2.KeyPress
        Select Case e.KeyChar
            Case Chr(Keys.Enter), Chr(Keys.Tab), Chr(Keys.Escape)
                e.Handled = True
            Case Else
                If Char.IsNumber(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
                    e.Handled = True
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Keeps entry in order: the second segment cannot be edited while the first is empty.
    ''' </summary>
    Private Sub txtCc2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc2.GotFocus
        If Len(txtCc1.Text) = 0 Then txtCc1.Focus()
    End Sub

    ''' <summary>
    ''' Third level, three segments joined by spaces. On failure the box is cleared the same way as
    ''' the second segment.
    ''' </summary>
    Private Sub txtCc3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc3.TextChanged
        If Len(txtCc3.Text) = txtCc3.MaxLength Then
            strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text
            strNomCta = "EXEC sp_NomSubSub " & PreparaStr(strCtaContab)
            Leer_NomCta()
            If strCtaM123 <> vbNullString Then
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
    ''' Up or Escape steps back to the previous segment.
    ''' </summary>
    Private Sub txtCc3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc3.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then txtCc2.Focus()
    End Sub

End Class
