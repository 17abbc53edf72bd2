' Lets the user spread one cheque amount (modDecImp) over the payable documents of the supplier in
' modClavePrv, then hands the chosen rows back through module variables. On load, the supplier's
' documents are read from vwDoc. Each row's paid amount and balance are then recomputed from the
' rows of vwCdx, and the view is filtered by a date range and an optional balance comparison
' before the totals are shown. Clicking a row fills the detail labels and prefills txtPag;
' pressing Enter validates the amount, writes it into that row's aPago column and lowers decFalta,
' the part of the cheque not yet assigned. When aPago over the whole table adds up exactly to the
' cheque, the view, dataset, table and a generated concept text are published and modBanDoc is set
' before the form closes.
Partial Public Class frmDot_ConsultaDocs
    '---
    Private claExhibeLogo As New claseExhibeLogo
    '---
    Private cnnBDCxp As New SqlClient.SqlConnection
    Private cnnBDCxpFec As New SqlClient.SqlConnection
    Private cnnBDOpePrv As New SqlClient.SqlConnection
    Private cnnBDDot As New SqlClient.SqlConnection
    Private cnnBDDotFec As New SqlClient.SqlConnection
    '---
    Private dapDoc As New SqlClient.SqlDataAdapter
    Private dasDoc As New DataSet
    Private cmdDoc As New SqlClient.SqlCommand
    Private strDoc As String
    ''' <summary>
    ''' View bound to grdDoc; after Exhibe_grid it is the DefaultView of the loaded table, so its
    ''' RowFilter decides which rows every loop over davDoc walks.
    ''' </summary>
    Private davDoc As New DataView
    Private davDocX As New DataView
    ''' <summary>
    ''' Whole loaded table; SUM(aPago) is computed over it rather than the filtered view, so
    ''' payments on rows hidden by a filter still count toward the cheque.
    ''' </summary>
    Private datDoc As New DataTable
    '---
    Private dapDot As New SqlClient.SqlDataAdapter
    Private dasDot As New DataSet
    Private cmdDot As New SqlClient.SqlCommand
    Private strDot As String
    Private davDot As New DataView
    Private davDotX As New DataView
    Private datDot As New DataTable
    '---
    Private dapPrv As New SqlClient.SqlDataAdapter
    Private cmdPrv As New SqlClient.SqlCommand
    Private darPrv As SqlClient.SqlDataReader
    Private dasPrv As New DataSet
    Private strPrv As String
    '---
    Private dapFec As New SqlClient.SqlDataAdapter
    Private dasFec As New DataSet
    Private cmdFec As New SqlClient.SqlCommand
    Private strFec As String
    Private davFec As New DataView
    Private datFec As New DataTable
    '---
    Private davCdx As New DataView
    Private dapCdx As New SqlClient.SqlDataAdapter
    Private dasCdx As New DataSet
    ''' <summary>
    ''' Payment rows from vwCdx, loaded by Carga_Pagos and summed per supplier and document in
    ''' Calcular_Saldo.
    ''' </summary>
    Private datCdx As New DataTable
    Private strCdx As String
    '---
    Private claRegSeg As New claseRegistraSeguridad
    '---
    Private strFiltro As String
    Private strFilNombre As String
    Private strFilPrv As String
    Private strFilSal As String
    Private strClave As String
    Private strNomPrv As String
    Private strFilFecha As String
    Private strMsg As String
    Private strFilSta As String
    Private strFilPag As String
    '---
    Private decCar As Decimal
    Private decAbo As Decimal
    Private decSal As Decimal
    Private decLim As Decimal
    Private decDis As Decimal
    Private decTotDeb As Decimal
    Private decTotHab As Decimal
    Private decTotSal As Decimal
    '---
    Private intDias As Integer
    Private intI As Integer
    Private intReg As Integer
    Private intDoc As Integer
    Private intDocX As Integer
    Private intCont As Integer
    '---
    Private bolExistePrv As Boolean
    ''' <summary>
    ''' True while Load sets up the filters; the date and sign handlers skip Procesa_grid while it
    ''' is set, so half-set controls do not trigger a refilter.
    ''' </summary>
    Private bLoad As Boolean
    Private bolNuevoDoc As Boolean

    Private strFecha1 As String
    Private strFecha2 As String
    Private strSta As String
    Private strConcepto As String
    Private strNum As String
    Private strTotal As String
    Private strTotPagos As String
    Private strImporte As String
    '---
    Private strMsg1 As String
    Private strMsg2 As String
    Private strMsg3 As String

    Private datFecVen As Date
    Private datToday As Date
    ''' <summary>
    ''' Table row picked by the last grid click; txtPag_KeyDown reads its previous aPago and
    ''' Grabar_Pago writes the new one into it.
    ''' </summary>
    Private dr1 As DataRow
    Private dr2 As DataRow
    Private decImp As Decimal
    Private decPagos As Decimal
    Private decTot As Decimal
    Private decTem As Decimal
    Private decPago As Decimal
    Private decTotal As Decimal
    ''' <summary>
    ''' Cheque amount not yet assigned to documents: modDecImp minus SUM(aPago), recomputed after
    ''' each accepted payment.
    ''' </summary>
    Private decFalta As Decimal
    Private decDeb As Decimal
    ''' <summary>
    ''' Amount prefilled into txtPag on a row click: the row's aPago, or its balance when it has
    ''' none.
    ''' </summary>
    Private decPagoX As Decimal
    Private decTotPagos As Decimal
    Private decPag As Decimal
    '---
    Private strClavePrv As String
    Private strClaveDoc As String
    Private strFilDoc As String
    ''' <summary>
    ''' Grid row index saved on click and put back in txtPag_KeyDown after the payment is recorded.
    ''' </summary>
    Private intCRI As Integer

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Steps run in a fixed order. Filters are set first with bLoad on, then the documents load,
    ''' then Calcular_Saldo fills aPag and aSal. Only after that does Procesa_grid run, because the
    ''' balance filter and the totals read aSal.
    ''' </summary>
    Private Sub frmCnt_ConsultaGpo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        '
        modClaveDoc = ""
        '
        bLoad = True
        Inicializar_filtros()
        Inicializar_Documento()
        bLoad = False
        '
        Exhibe_grid()
        Calcular_Saldo()
        '
        Procesa_grid()
        Tool_tips()
        '
        modStrSort = ""
        '
        If modStaRep = 1 Then
            ' With modStaRep equal to 1, the button that returns the current document through
            ' Asigna_campos is disabled.
            tbaPrincipal.Buttons(4).Enabled = False
        End If
        '
        lblPrv.Text = modClavePrv
        lblNomPrv.Text = modNomPrv.Trim
        lblImporte.Text = Format(modDecImp, "#,##0.00")
        ' Nothing is assigned yet, so the missing amount starts as the full cheque; for a cheque
        ' of 1,000.00 both lblImporte and lblTotal show 1,000.00.
        decFalta = modDecImp
        modDecFalta = decFalta
        lblTotal.Text = Format(decFalta, "#,##0.00")
        ' modBanDoc, cleared next, becomes True only when txtPag_KeyDown assigns the whole cheque,
        ' so closing the form any other way leaves it False.
        decPagoX = 0
        '
        modBanDoc = False

    End Sub


    ''' <summary>
    ''' Buttons are told apart by their index in the toolbar collection; indices 2, 4 and 6 act, and
    ''' any other index does nothing.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        '
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            '
            Case 2
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                ' Restoring the filters changes the combo and the date pickers while bLoad is
                ' False, so their handlers may refilter before the explicit Procesa_grid call.
                Inicializar_filtros()
                Procesa_grid()
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Exit Sub
                '
            Case 4
                Try
                    ' If Asigna_campos throws, for example on an empty view, the error is
                    ' swallowed and Close is skipped, so the form stays open.
                    Asigna_campos()
                    Me.Close()
                Catch ex As Exception
                End Try
                Exit Sub
                '
            Case 6
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                modMsg = "DOCUMENTOS"
                strMsg = "Documentos por pagar"
                Try
                    modFiltros = strMsg
                    ' modFiltros describes the active filters for the report header. It holds the
                    ' date range, then the balance comparison only when both a sign and an amount
                    ' are given, then the supplier key and name.
                    modFiltros = modFiltros & " - Del " & dtpFechaIni.Value.ToShortDateString & " al " & dtpFechaFin.Value.ToShortDateString
                    If cmbSigno.SelectedIndex = 0 Then
                    Else
                        If Len(txtImp.Text) = 0 Then
                        Else
                            modFiltros = modFiltros & ",  Saldo " & cmbSigno.Text & " " & Format(CDec(txtImp.Text), "#,##0.00")
                        End If
                    End If
                    modFiltros = modFiltros & ",  " & modClavePrv & " " & lblNomPrv.Text.Trim
                    modRep = 33
                    ' The report reads the filtered view, so it lists the rows currently shown in
                    ' the grid.
                    modDataView = davDoc
                    Dim frmAux As New frmDot_ImpReportes
                    frmAux.ShowDialog()
                    ' strTipo and strActividad are set to identify the printed report before
                    ' Registra_seguridad is called.
                    strTipo = "R" : strActividad = "Reporte: Documentos " & strMsg
                    Registra_seguridad()
                Catch myexpn As Exception
                    MessageBox.Show(myexpn.Message.ToString)
                End Try
                System.Windows.Forms.Cursor.Current = Cursors.Default

                '
        End Select
    End Sub

    ''' <summary>
    ''' Validation runs in order: format and sign, an optional limit against the document balance, a
    ''' limit against what is left of the cheque, and a limit against the cheque total. Any failure
    ''' returns focus to txtPag and records nothing.
    ''' </summary>
    Private Sub txtPag_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPag.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtPag.Text) = 0 Then Exit Sub
            ' Negative amounts are refused here even though KeyPress lets a minus sign through.
            If Not Decimal.TryParse(txtPag.Text, decPago) OrElse decPago < 0 Then
                txtPag.Focus()
                Exit Sub
            End If
            txtPag.Text = Format(decPago, "#,##0.00")
            ' When the twelfth character of modVecCxp is "1", a payment larger than the document
            ' balance shown in lblSaldo is refused.
            If Mid(modVecCxp, 12, 1) = "1" Then
                If decPago > CDec(lblSaldo.Text) Then
                    strMsg1 = Format(decPago, "#,##0.00").ToString
                    strMsg2 = Format(CDec(lblSaldo.Text), "#,##0.00").ToString
                    MessageBox.Show("El pago excede el saldo del documento." & vbCr & vbCr & _
                                    "El pago que desea hacer es de " & strMsg1 & "," & vbCr & _
                                    "y el saldo del documento es de " & strMsg2 & vbCr, _
                                    "Pago no autorizado...", MessageBoxButtons.OK, _
                                    MessageBoxIcon.Error)
                    txtPag.Focus()
                    Exit Sub
                End If
            End If
            ' decAnt is the amount this row already holds; a DBNull aPago fails the conversion and
            ' counts as zero.
            Dim decAnt As Decimal = 0
            Try
                decAnt = CDec(dr2("aPago"))
            Catch ex As Exception
                decAnt = 0
            End Try
            ' The new amount replaces decAnt, so it may use the missing amount plus decAnt.
            ' Example: cheque 1,000.00, this row 300.00 and other rows 500.00 give a decFalta of
            ' 200.00; 450.00 passes and 600.00 is refused.
            If decPago > decFalta + decAnt Then
                strMsg1 = Format(decPago, "#,##0.00").ToString
                strMsg2 = Format(decFalta, "#,##0.00").ToString
                strMsg3 = Format(CDec(lblImporte.Text), "").ToString
                MessageBox.Show("El pago excede el importe total del cheque." & vbCr & vbCr & "El pago que desea hacer es de  " & _
                                strMsg1 & vbCr & "y el importe que falta es de       " & strMsg2 & _
                                vbCr & vbCr & "El importe total del cheque es   " & strMsg3 & vbCr, _
                                "Pago no autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtPag.Focus()
                Exit Sub
            End If
            '
            Try
                ' Compute returns DBNull when no row has an aPago; the conversion then throws and
                ' the total is taken as zero.
                decTotal = datDoc.Compute("SUM(aPago)", "")
            Catch myError As Exception
                decTotal = 0
            End Try
            '
            If decTotal - decAnt + decPago > modDecImp Then
                MessageBox.Show("Los pagos exceden al importe", "Pago no autorizado", _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtPag.Focus()
                Exit Sub
            End If
            '
            Grabar_Pago()
            '
            '
            Try
                decTotal = datDoc.Compute("SUM(aPago)", "")
            Catch myError As Exception
                decTotal = 0
            End Try
            '
            decFalta = modDecImp - decTotal
            lblTotal.Text = Format(decFalta, "#,##0.00").ToString
            ' Puts the grid back on the row that was clicked before the payment.
            grdDoc.CurrentRowIndex = intCRI
            '
            If decTotal = modDecImp Then
                modDavDoc = davDoc
                modDasDoc = dasDoc
                modDatDoc = datDoc
                modDecFalta = decFalta
                Define_strConcepto()
                modConcepto = strConcepto
                modBanDoc = True
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Setting Handled swallows Enter, Tab and Escape characters. Otherwise only digits, control
    ''' keys, the point and the minus sign get through, and the amount itself is checked in KeyDown.
    ''' </summary>
    Private Sub txtPag_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPag.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Any change of either date reapplies the filter, except during Load.
    ''' </summary>
    Private Sub dtpFechaIni_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        If Not bLoad Then
            Procesa_grid()
        End If
    End Sub

    Private Sub dtpFechaFin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        If Not bLoad Then
            Procesa_grid()
        End If
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not bLoad Then
            Procesa_grid()
        End If
    End Sub

    ''' <summary>
    ''' A sign change refilters only when a sign other than the first entry is chosen and an amount
    ''' is typed, since the balance filter needs both.
    ''' </summary>
    Private Sub cmbSigno_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSigno.SelectedIndexChanged
        If Not bLoad Then
            If cmbSigno.SelectedIndex = 0 Then Exit Sub
            If Len(txtImp.Text) = 0 Then Exit Sub
            Procesa_grid()
        End If
    End Sub

    Private Sub chkVen_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not bLoad Then
            Procesa_grid()
        End If
    End Sub

    ''' <summary>
    ''' Handles both click and double click. Each column is read in its own Try, so a missing or
    ''' null value blanks only its label; dates keep the first ten characters of their text.
    ''' </summary>
    Private Sub grdDoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDoc.Click, grdDoc.DoubleClick
        intCRI = grdDoc.CurrentRowIndex
        grdDoc.CurrentRowIndex = intCRI
        If davDoc.Count > 0 Then
            Try
                ' The view position is mapped to its table row, so dr2 is the right row even under
                ' a filter or sort.
                dr2 = davDoc.Item(grdDoc.CurrentRowIndex).Row
            Catch ex As Exception
                dr2 = Nothing
            End Try
            '---
            Try
                lblDoc.Text = davDoc.Item(grdDoc.CurrentRowIndex)("aDoc").ToString.Trim
            Catch ex As Exception
                lblDoc.Text = ""
            End Try
            '---
            Try
                lblNum.Text = davDoc.Item(grdDoc.CurrentRowIndex)("aNum").ToString.Trim
            Catch ex As Exception
                lblNum.Text = ""
            End Try
            '---
            Try
                lblFec.Text = Mid(davDoc.Item(grdDoc.CurrentRowIndex)("aFec").ToString.Trim, 1, 10)
            Catch ex As Exception
                lblFec.Text = ""
            End Try
            '---
            Try
                lblVen.Text = Mid(davDoc.Item(grdDoc.CurrentRowIndex)("aVen").ToString.Trim, 1, 10)
            Catch ex As Exception
                lblVen.Text = ""
            End Try
            '---
            Try
                lblImp.Text = Format(CDec(davDoc.Item(grdDoc.CurrentRowIndex)("aImp")), "#,##0.00").ToString
            Catch ex As Exception
                lblImp.Text = "0.00"
            End Try
            '---
            Try
                lblPagos.Text = Format(CDec(davDoc.Item(grdDoc.CurrentRowIndex)("aAbo")), "#,##0.00").ToString
            Catch ex As Exception
                lblPagos.Text = "0.00"
            End Try
            '---
            Try
                lblSaldo.Text = Format(CDec(davDoc.Item(grdDoc.CurrentRowIndex)("aSal")), "#,##0.00").ToString
            Catch ex As Exception
                lblSaldo.Text = "0.00"
            End Try
            '---
            Try
                lblDias.Text = Format(CInt(davDoc.Item(grdDoc.CurrentRowIndex)("aDia")), "###").ToString.Trim
            Catch ex As Exception
                lblDias.Text = "0"
            End Try
            '---
            Try
                decPagoX = CDec(davDoc.Item(grdDoc.CurrentRowIndex)("aPago"))
            Catch ex As Exception
                decPagoX = 0
            End Try
            '---
            If decPagoX = 0 Then
                Try
                    decPagoX = davDoc.Item(grdDoc.CurrentRowIndex)("aSal")
                Catch ex As Exception
                    decPagoX = 0
                End Try
            End If
            '---
            txtPag.Text = Format(decPagoX, "#,##0.00").ToString
            grdDoc.Select(grdDoc.CurrentRowIndex)
            bolNuevoDoc = False
        End If
        txtPag.Enabled = True
        txtPag.Focus()
    End Sub

    ''' <summary>
    ''' Sums amount, payments and balance of the visible rows by stepping grdDoc's current row from
    ''' 0, so the current row moves while it runs. It ends on the last row, and the labels are left
    ''' unchanged when the view is empty.
    ''' </summary>
    Private Sub Calcula_total()
        intReg = davDoc.Count.ToString
        grdDoc.CurrentRowIndex = 0
        decImp = 0
        decPagos = 0
        decTot = 0
        For intI = 1 To intReg
            decTem = CDec(davDoc.Item(grdDoc.CurrentRowIndex)("aImp"))
            decImp = decImp + decTem
            '
            decTem = CDec(davDoc.Item(grdDoc.CurrentRowIndex)("aAbo"))
            decPagos = decPagos + decTem
            '
            decTem = CDec(davDoc.Item(grdDoc.CurrentRowIndex)("aSal"))
            decTot = decTot + decTem
            grdDoc.CurrentRowIndex = intI
        Next intI
        If davDoc.Count > 0 Then
            lblDocs.Text = davDoc.Count.ToString.Trim
            lblCar.Text = Format(decImp, "#,##0.00").ToString
            lblAbo.Text = Format(decPagos, "#,##0.00").ToString
            lblSal.Text = Format(decTot, "#,##0.00").ToString
            grdDoc.CurrentRowIndex = intReg - 1
        End If
    End Sub

    ''' <summary>
    ''' Recomputes aPag and aSal for every table row from the payments loaded by Carga_Pagos. It
    ''' indexes the table by the view's count, which matches the table because Load calls it before
    ''' any filter is set.
    ''' </summary>
    Private Sub Calcular_Saldo()
        '---
        cnnBDCxp.ConnectionString = modstrcnnBDCxp
        cnnBDCxp.Open()
        '---
        Carga_Pagos()
        '---
        For intI = 0 To davDoc.Count - 1
            grdDoc.UnSelect(intI)
            Try
                dr1 = dasDoc.Tables("tabDoc").Rows(intI)
                strClave = dr1("aCve")
                Try
                    strClavePrv = dr1("aPrv")
                Catch err As Exception
                    strClavePrv = ""
                End Try
                Try
                    strClaveDoc = dr1("aDoc")
                Catch err As Exception
                    strClaveDoc = ""
                End Try
                decTot = dr1("aTot")
                ' PreparaStr quotes and escapes each key, or gives NULL when it is blank; for
                ' supplier P01 and document FAC the filter is (aPrv = 'P01') AND (aDoc = 'FAC').
                strFilPrv = "(aPrv = " & PreparaStr(strClavePrv) & ")"
                strFilDoc = "(aDoc = " & PreparaStr(strClaveDoc) & ")"
                strFiltro = strFilPrv & " AND " & strFilDoc
                Try
                    ' With no matching payments the SUM is DBNull, the assignment throws, and the
                    ' paid amount is zero.
                    decPag = datCdx.Compute("SUM(aPag)", strFiltro)
                Catch err As Exception
                    decPag = 0
                End Try
                ' Example: aTot 1,000.00 with payments of 300.00 and 200.00 gives aPag 500.00 and
                ' aSal 500.00.
                decSal = decTot - decPag
            Catch ex As Exception
            End Try
            dr1("aPag") = decPag
            dr1("aSal") = decSal
        Next intI
        '---
        cnnBDCxp.Close()
        cnnBDCxp.Dispose()
        '---
    End Sub

    ''' <summary>
    ''' Loads only the vwCdx rows for the keys in strClavePrv and strClaveDoc; a blank key is sent
    ''' as DBNull by ParametroStr.
    ''' </summary>
    Private Sub Calcular_Pagos()
        Try
            strCdx = "SELECT * FROM vwCdx " & _
               " WHERE aPrv = @aPrv" & _
               " AND aDoc = @aDoc"
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCxp)
            dapCdx.SelectCommand.Parameters.AddWithValue("@aPrv", ParametroStr(strClavePrv))
            dapCdx.SelectCommand.Parameters.AddWithValue("@aDoc", ParametroStr(strClaveDoc))
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
        Catch expn As Exception
            MessageBox.Show(expn.Message.ToString)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Loads every row of vwCdx over the connection Calcular_Saldo opened; on an error the message
    ''' is shown and datCdx keeps its previous table.
    ''' </summary>
    Private Sub Carga_Pagos()
        Try
            strCdx = "SELECT * FROM vwCdx "
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCxp)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
        Catch expn As Exception
            MessageBox.Show(expn.Message.ToString)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reapplies the filters. The grid is detached while Ejecuta_Proceso changes RowFilter and
    ''' rebound afterwards. It is then enabled only when rows remain, the totals are redrawn and the
    ''' first row is selected.
    ''' </summary>
    Private Sub Procesa_grid()
        ' Unselects the rows while they exist: the grid keeps their numbers when its view shrinks.
        For intI = 0 To davDoc.Count - 1
            grdDoc.UnSelect(intI)
        Next
        grdDoc.DataSource = Nothing
        Ejecuta_Proceso()
        grdDoc.DataSource = davDoc
        grdDoc.Enabled = davDoc.Count > 0
        Exhibe_Totales()
        If davDoc.Count > 0 Then
            grdDoc.CurrentRowIndex = 0
            grdDoc.Select(0)
        End If
    End Sub

    ''' <summary>
    ''' Builds the RowFilter from the date pickers and the optional balance comparison, and copies
    ''' it to modStrFiltro.
    ''' </summary>
    Private Sub Ejecuta_Proceso()
        '---
        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        '---
        strFilFecha = "(aFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & _
        " AND aFec <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"
        '---
        strFilSal = ""
        If cmbSigno.SelectedIndex <> 0 Then
            If Len(txtImp.Text) <> 0 Then
                ' The combo text is spliced in as the comparison operator; for a text of > and an
                ' amount of 1500 the part is (aSal >'1500'), which is joined with AND before the
                ' date range.
                strFilSal = "(aSal " & cmbSigno.Text & _
                        PreparaStr(CStr(CDec(txtImp.Text))) & ")"
            End If
        End If
        '---
        strFiltro = ""
        '---
        If strFilSal <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilSal
            Else
                strFiltro = strFiltro & " AND " & strFilSal
            End If
        End If
        '---
        If strFiltro = "" Then
            strFiltro = strFilFecha
        Else
            strFiltro = strFiltro & " AND " & strFilFecha
        End If
        davDoc.RowFilter = strFiltro
        modStrFiltro = strFiltro
        '
        If Len(txtImp.Text) <> 0 Then txtImp.Text = Format(CDec(txtImp.Text), "#,##0.00")
    End Sub

    ''' <summary>
    ''' Lists each visible row with a positive aPago as aDoc_aNum, joined by commas. The list is
    ''' wrapped as PAGO F/ list, supplier name and cut to 150 characters, and it is empty when no
    ''' row is paid. Example: paid rows FAC 101 and FAC 102 give PAGO F/ FAC_101, FAC_102 followed
    ''' by the name.
    ''' </summary>
    Private Sub Define_strConcepto()
        strPrv = lblNomPrv.Text.Trim
        intCont = 0
        If davDoc.Count > 0 Then
            grdDoc.CurrentRowIndex = 0
        End If
        For intI = 0 To davDoc.Count - 1
            strDoc = davDoc.Item(grdDoc.CurrentRowIndex)("aDoc")
            strNum = davDoc.Item(grdDoc.CurrentRowIndex)("aNum")
            decDeb = davDoc.Item(grdDoc.CurrentRowIndex)("aPago")
            strMsg1 = Format(decDeb, "#,##0.00").ToString
            If decDeb > 0 Then
                intCont = intCont + 1
                If intCont = 1 Then
                    strConcepto = strDoc.Trim & "_" & strNum
                Else
                    strConcepto = strConcepto & ", " & strDoc.Trim & "_" & strNum
                End If
            End If
            grdDoc.UnSelect(grdDoc.CurrentRowIndex)
            ' The loop walks the view by moving the grid's current row, which is why the grid is
            ' reset to row 0 afterwards.
            grdDoc.CurrentRowIndex = intI + 1
        Next intI
        If davDoc.Count > 0 Then grdDoc.CurrentRowIndex = 0
        '
        Select Case intCont
            Case 0
                strConcepto = ""
            Case 1
                strConcepto = "PAGO F/ " & strConcepto & ", " & strPrv
            Case Else
                strConcepto = "PAGO F/ " & strConcepto & ", " & strPrv
        End Select
        '
        strConcepto = Mid(strConcepto, 1, 150)
    End Sub

    ''' <summary>
    ''' Locks the grid and the filter-reset and return buttons.
    ''' </summary>
    Private Sub Inactivar_campos()
        grdDoc.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    ''' <summary>
    ''' Copies the current row's document key and number, trimmed, into the module variables read
    ''' after the form closes.
    ''' </summary>
    Private Sub Asigna_campos()
        modClaveDoc = davDoc.Item(grdDoc.CurrentRowIndex)("aDoc").ToString.Trim
        modClaveNum = davDoc.Item(grdDoc.CurrentRowIndex)("aNum").ToString.Trim
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdDoc, "Doble click en registro para insertar" + Chr(13) + _
                                    "Click en columna para ordenar" + Chr(13) + _
                                    "Aplica sólo en opción Total.")
    End Sub

    ''' <summary>
    ''' Reads supplier modClavePrv from OpePrv with a data reader. The third column is taken as the
    ''' name, and bolExistePrv is True only when a row is read.
    ''' </summary>
    Private Sub Leer_Prv()
        Try
            bolExistePrv = False
            intDias = 0
            cnnBDOpePrv.ConnectionString = modstrCnnBDOpe
            cnnBDOpePrv.Open()
            strPrv = "SELECT *" & _
                     " FROM OpePrv" & _
                     " WHERE OpePrv_Cve = @OpePrv_Cve"
            cmdPrv = New SqlClient.SqlCommand(strPrv, cnnBDOpePrv)
            cmdPrv.Parameters.AddWithValue("@OpePrv_Cve", ParametroStr(modClavePrv))
            dapPrv.SelectCommand = New SqlClient.SqlCommand(strPrv, cnnBDOpePrv)
            dapPrv.SelectCommand.Parameters.AddWithValue("@OpePrv_Cve", ParametroStr(modClavePrv))
            darPrv = cmdPrv.ExecuteReader
            If darPrv.HasRows Then
                If (darPrv.Read) Then
                    Try
                        strNomPrv = darPrv.GetString(2).Trim
                    Catch ex As Exception
                        strNomPrv = ""
                    End Try
                    bolExistePrv = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPrv.Dispose()
            dapPrv.Dispose()
            darPrv.Close()
            cnnBDOpePrv.Close()
            cnnBDOpePrv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the supplier's documents from vwDoc into tabDoc and binds its DefaultView to the grid;
    ''' AllowNew False hides the new-row line. Errors are shown, and the grid keeps its previous
    ''' source.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDCxp.ConnectionString = modstrcnnBDCxp
            cnnBDCxp.Open()
            strDoc = "SELECT * FROM vwDoc" & _
                    " WHERE aPrv = @aPrv"
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDCxp)
            dapDoc.SelectCommand.Parameters.AddWithValue("@aPrv", ParametroStr(modClavePrv))
            dasDoc = New DataSet
            dapDoc.Fill(dasDoc, "tabDoc")
            datDoc = dasDoc.Tables("tabDoc")
            '---
            If Not dasDoc Is Nothing Then
                davDoc = New DataView
                davDoc = dasDoc.Tables("tabDoc").DefaultView
                davDoc.AllowNew = False
                grdDoc.DataSource = davDoc
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapDoc.Dispose()
            dasDoc.Dispose()
            cnnBDCxp.Close()
            cnnBDCxp.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Adds up amount and payments over the visible rows and shows the balance as their difference;
    ''' amounts of 1,000.00 and 500.00 with 200.00 paid give 1,300.00. With an empty view the labels
    ''' keep their old values.
    ''' </summary>
    Private Sub Exhibe_Totales()
        decTotDeb = 0
        decTotHab = 0
        decTotSal = 0
        If davDoc.Count > 0 Then grdDoc.CurrentRowIndex = 0
        '---
        For intI = 0 To davDoc.Count - 1
            decTotDeb = decTotDeb + CDec(davDoc.Item(grdDoc.CurrentRowIndex)("aImp"))
            decTotHab = decTotHab + CDec(davDoc.Item(grdDoc.CurrentRowIndex)("aAbo"))
            decTotSal = decTotSal + CDec(davDoc.Item(grdDoc.CurrentRowIndex)("aSal"))
            grdDoc.UnSelect(grdDoc.CurrentRowIndex)
            grdDoc.CurrentRowIndex = intI + 1
        Next intI
        If davDoc.Count > 0 Then
            decTotSal = decTotDeb - decTotHab
            lblDocs.Text = Format(davDoc.Count, "##0")
            lblCar.Text = Format(decTotDeb, "#,##0.00")
            lblAbo.Text = Format(decTotHab, "#,##0.00")
            lblSal.Text = Format(decTotSal, "#,##0.00")
        End If
        If davDoc.Count > 0 Then grdDoc.CurrentRowIndex = 0
    End Sub

    ''' <summary>
    ''' Restores the sign combo to modIntSigno, clears the amount, and resets the date range from
    ''' the data.
    ''' </summary>
    Private Sub Inicializar_filtros()
        cmbSigno.SelectedIndex = modIntSigno
        txtImp.Text = ""
        Limite_Fechas()
    End Sub

    ''' <summary>
    ''' Clears the detail panel and disables txtPag, so no payment can be typed until a row is
    ''' clicked again.
    ''' </summary>
    Private Sub Inicializar_Documento()
        lblDoc.Text = ""
        lblNum.Text = ""
        lblFec.Text = ""
        lblVen.Text = ""
        lblImp.Text = ""
        lblPagos.Text = ""
        lblSaldo.Text = ""
        lblDias.Text = ""
        txtPag.Text = ""
        txtPag.Enabled = False
    End Sub

    ''' <summary>
    ''' Builds a literal for DataView filters and Compute. Blank text gives NULL; otherwise single
    ''' quotes are doubled and the trimmed text is quoted, so A'B becomes 'A''B'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        '---
        Return "'" & strValor.Trim & "'"
    End Function

    ''' <summary>
    ''' Value for SQL parameters: blank text becomes DBNull, and anything else is sent trimmed.
    ''' </summary>
    Private Function ParametroStr(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            Return DBNull.Value
        End If
        Return strValor.Trim
    End Function

    ''' <summary>
    ''' Sets the pickers to the earliest and latest DotDoc_Fec and limits both to the range from
    ''' that start to today. When there are no dates, MIN or MAX is DBNull, the assignment throws
    ''' and the picker falls back to today. Any other error is silently ignored.
    ''' </summary>
    Private Sub Limite_Fechas()
        Try
            cnnBDDotFec.ConnectionString = modstrCnnBDDOT
            cnnBDDotFec.Open()
            '---
            strFec = "SELECT MIN(DotDoc_Fec) FROM DotDoc"
            cmdFec = New SqlClient.SqlCommand(strFec, cnnBDDotFec)
            Try
                dtpFechaIni.Value = cmdFec.ExecuteScalar
            Catch err As Exception
                dtpFechaIni.Value = Today
            End Try
            '---
            strFec = "SELECT MAX(DotDoc_Fec) FROM DotDoc"
            cmdFec = New SqlClient.SqlCommand(strFec, cnnBDDotFec)
            Try
                dtpFechaFin.Value = cmdFec.ExecuteScalar
            Catch err As Exception
                dtpFechaFin.Value = Today
            End Try
            '---
            dtpFechaIni.MinDate = dtpFechaIni.Value
            dtpFechaIni.MaxDate = Today.Date
            dtpFechaFin.MinDate = dtpFechaIni.Value
            dtpFechaFin.MaxDate = Today.Date
        Catch ex As Exception
            '---
        Finally
            cnnBDDotFec.Close()
            cnnBDDotFec.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Records the payment in the row chosen in grdDoc_Click. Then the detail panel is cleared and txtPag is
    ''' disabled until another row is clicked.
    ''' </summary>
    Private Sub Grabar_Pago()
        ' dr2 is a row of datDoc, so the next SUM(aPago) in txtPag_KeyDown already includes this
        ' amount; a failed write is only reported.
        Try
            dr2("aPago") = decPago
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
        Inicializar_Documento()
    End Sub
End Class
