' Lists supplier documents or payments for the DIOT system in a filterable grid, lets the user
' pick one row to return through module-level fields, and prints the filtered view as a report. On
' load the date limits are read first. Exhibe_grid then fills the tabDot table from vwDoc or
' vwPag. Calcular_Pagos writes each row's supplier name, amount paid and balance from the vwCdx
' rows, and Procesa_grid applies the name and month filters to the shared DataView davDot and
' totals aTotal. The flag bLoad keeps the filter controls' change events from reloading while Load
' sets them up.
Imports System
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System.IO
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared


Public Class frmDot_ConsultarDocs

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

    Dim claExhibeLogo As New claseExhibeLogo

    ''' <summary>
    ''' Each query method uses its own connection object, which it opens and then closes and
    ''' disposes within that method. The connection string is assigned again right before every
    ''' Open.
    ''' </summary>
    Dim cnnBDOpe As New SqlConnection      '  Conexión a la Base de Datos
    Dim cnnBDCdx As New SqlConnection      '  Conexión a la Base de Datos
    Dim cnnBDDot As New SqlConnection      '  Conexión a la Base de Datos
    Dim cnnBDDotFec As New SqlConnection      '  Conexión a la Base de Datos
    Dim cnnBDOpeCdxIns As New SqlConnection      '  Conexión a la Base de Datos
    Dim cnnBDOpeCdx As New SqlConnection      '  Conexión a la Base de Datos
    Dim cnnBDOpeGpo As New SqlConnection      '  Conexión a la Base de Datos
    Dim cnnBDOpeSel As New SqlConnection      '  Conexión a la Base de Datos
    Dim cnnBDOpePrv As New SqlConnection      '  Conexión a la Base de Datos

    Dim dapPrv As New SqlDataAdapter
    Dim dasPrv As New DataSet
    Dim cmdPrv As New SqlCommand
    Dim strPrv As String
    Dim davPrv As New DataView     '  dataview utilizado para los filtros
    Dim datPrv As New DataTable
    Dim darPrv As SqlDataReader

    Dim davCdx As New DataView  '  Dataview utilizado para los filtros
    Dim dapCdx As New SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim datCdx As New DataTable
    Dim strCdx As String

    Dim dapDot As New SqlDataAdapter
    Dim dasDot As New DataSet
    Dim cmdDot As New SqlCommand
    Dim strDot As String
    ''' <summary>
    ''' Replaced in Exhibe_grid by the DefaultView of tabDot. It is the view the grid shows, the
    ''' filters act on and the report form receives.
    ''' </summary>
    Dim davDot As New DataView
    Dim datDot As New DataTable

    Dim cmdFec As New SqlCommand
    Dim strFec As String

    Dim dapGpo As New SqlDataAdapter
    Dim cmdGpo As New SqlCommand
    Dim darGpo As SqlDataReader
    Dim dasGpo As New DataSet
    Dim strGpo As String

    Dim dapSel As New SqlDataAdapter
    Dim cmdSel As New SqlCommand
    Dim darSel As SqlDataReader
    Dim dasSel As New DataSet
    Dim strSel As String

    Dim dapCdxIns As New SqlDataAdapter
    Dim dasCdxIns As New DataSet
    Dim cmdCdxIns As New SqlCommand
    Dim strCdxIns As String

    Dim davCdxIns As New DataView
    Dim datCdxIns As New DataTable

    Dim dr1 As DataRow
    Dim dr2 As DataRow
    Dim bolExistePrv As Boolean
    Dim BolExisteBas As Boolean
    Dim bolExisteGpo As Boolean
    Dim bolExisteSel As Boolean

    Dim intI As Integer
    Dim intJ As Integer
    Dim intReg As Integer
    Dim intMax As Integer
    Dim strGpoDes As String
    Dim strSelDes As String
    Dim strNomImg As String
    Dim strFilMes As String
    Dim strArch As String
    Dim strFiltro As String
    Dim strFilNombre As String
    Dim strFilTip As String
    Dim strFilGpo As String
    Dim strFilSel As String
    Dim strMsg As String
    Dim strFec1 As String
    Dim strFec2 As String
    Dim modFiltros As String
    Dim strFilFecha As String
    Dim strFecha1 As String
    Dim strFecha2 As String
    Dim strCvePrv As String
    Dim strNomPrv As String
    Dim strRfc As String
    Dim strTte As String
    Dim strTop As String
    Dim strTex As String
    Dim strNex As String
    Dim strPai As String
    Dim strNac As String
    Dim decVa15, decVa10, decVa0, decVaEx As Decimal
    Dim decIvNa15, decIvNa10, decIvNa0, decIvNaEx As Decimal
    Dim decVaIm15, decVaIm10, decVaIm0, decVaImEx As Decimal
    Dim decIvNaIm15, decIvNaIm10, decIvNaIm0, decIvNaImEx As Decimal
    Dim decIvRe As Decimal
    Dim decIvDvDc As Decimal
    Dim strClaveDoc As String
    Dim strFilPrv As String
    Dim strClavePrv As String
    Dim strFilDoc As String
    Dim decTot As Decimal
    Dim decPag As Decimal
    Dim decSal As Decimal
    Dim datFecha1 As Date
    Dim datFecha2 As Date
    ''' <summary>
    ''' True until Load has set the initial filters. While it is True the date and month handlers do
    ''' nothing, so setting up those controls triggers no reload.
    ''' </summary>
    Dim bLoad As Boolean = True
    Dim fs As FileStream
    Dim br As BinaryReader
    ''' <summary>
    ''' Folder path with no drive. Validar_CarpetaDiot puts either the current drive or a server
    ''' share in front of it.
    ''' </summary>
    Dim strPathDiot As String = "\Diot"
    Dim strFue, strDes, strPf, strPath, strLinea As String

    Private Sub frmCom_ConsultaProveedores_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()     ' Rutina de Exhibe el Logo de la Empresa
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        ' Cleared so that closing the form without choosing a row leaves the caller with an empty
        ' document key and supplier (modClaveDoc and modClavePrv, which the callers read).
        modClaveDoc = ""
        modClavePrv = ""
        ' Runs while bLoad is still True, so the month and date values it sets do not make their
        ' handlers reload or refilter.
        Inicializar_filtros()

        ' From here on, changes the user makes to the month or dates refresh the grid.
        bLoad = False

        ' The order matters: payments are calculated on the rows Exhibe_grid loaded, and
        ' Procesa_grid filters on the aNom names that Calcular_Pagos writes.
        Exhibe_grid()
        Calcular_Pagos()
        Procesa_grid()
        Tool_tips()

        modStrSort = ""
        strGpoDes = ""
        strSelDes = ""

        ' With modStaRep set to 1, the toolbar button that returns the chosen row is disabled.
        If modStaRep = 1 Then
            tbaPrincipal.Buttons(4).Enabled = False
        End If

        ' modTipRep 0 means documents and 1 means payments. The same value picks the view in
        ' Exhibe_grid and the report number when printing.
        Select Case modTipRep
            Case 0
                Me.Text = "Sistema DIOT  -  Consultar Documentos"
            Case 1
                Me.Text = "Sistema DIOT  -  Consultar Pagos"
        End Select

        ' The headers of the two rate column groups carry the rates in mIva0 and mIva1. For a rate
        ' of 16 the format "##" gives a header such as "Va16% .".
        grdDot.TableStyles(0).GridColumnStyles(4).HeaderText = "Va" + Format(mIva0, "##") + "% ."
        grdDot.TableStyles(0).GridColumnStyles(5).HeaderText = "Iva" + Format(mIva0, "##") + "% ."
        grdDot.TableStyles(0).GridColumnStyles(6).HeaderText = "Va" + Format(mIva1, "##") + "% ."
        grdDot.TableStyles(0).GridColumnStyles(7).HeaderText = "Iva" + Format(mIva1, "##") + "% ."

        grdDot.TableStyles(0).GridColumnStyles(10).HeaderText = "VaIm" + Format(mIva0, "##") + "% ."
        grdDot.TableStyles(0).GridColumnStyles(11).HeaderText = "IvaIm" + Format(mIva0, "##") + "% ."
        grdDot.TableStyles(0).GridColumnStyles(12).HeaderText = "VaIm" + Format(mIva1, "##") + "% ."
        grdDot.TableStyles(0).GridColumnStyles(13).HeaderText = "IvaIm" + Format(mIva1, "##") + "% ."

        txtNombre.Focus()

    End Sub

    ''' <summary>
    ''' Button positions 2, 4 and 6 reset the filters, return the current row and print. Any other
    ''' position does nothing here.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                Cursor.Current = Cursors.WaitCursor
                ' Because bLoad is now False, resetting the month to index 12 and the dates to
                ' their limits can raise the change handlers, which reload or refilter before the
                ' explicit Procesa_grid below.
                Inicializar_filtros()
                Procesa_grid()
                Cursor.Current = Cursors.Default
            Case 4
                ' If Asigna_campos throws, for example on a non-numeric aTotal or aCon, the
                ' exception is swallowed and the form stays open.
                Try
                    Asigna_campos()
                    Me.Close()
                Catch ex As Exception
                End Try
            Case 6
                Dim fImpresion As frmDot_ImpReportes
                Cursor.Current = Cursors.WaitCursor

                strFec1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd").ToString
                strFec2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd").ToString
                ' A caption for the chosen date range, built with the current culture's short date
                ' format.
                modFiltros = "Del " + dtpFechaIni.Value.ToShortDateString + " al " + dtpFechaFin.Value.ToShortDateString
                ' modTipRep 0 maps to report 3 and modTipRep 1 to report 4.
                Select Case modTipRep
                    Case 0
                        modRep = 3
                    Case 1
                        modRep = 4
                End Select
                Try
                    ' The report form gets davDot with its current RowFilter, which holds the rows
                    ' the grid is showing.
                    modDataView = davDot
                    fImpresion = New frmDot_ImpReportes
                    fImpresion.ShowDialog()
                    ' The report is logged through Registra_seguridad with type R after the dialog
                    ' closes.
                    strTipo = "R"
                    strActividad = "Reporte: Documentos " + strMsg
                    Registra_seguridad()
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

                Cursor.Current = Cursors.Default
        End Select

    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        Procesa_grid()
    End Sub

    ''' <summary>
    ''' Runs on each click and on each current-cell change, and highlights the whole current row. An
    ''' empty view has no row to select.
    ''' </summary>
    Private Sub grddot_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDot.Click, grdDot.CurrentCellChanged
        If davDot.Count > 0 Then
            grdDot.Select(grdDot.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Has the same effect as toolbar button 4, but does nothing when the filter leaves no rows.
    ''' </summary>
    Private Sub grddot_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDot.DoubleClick
        If davDot.Count = 0 Then
        Else
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    Private Sub dtpFechaIni_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        If bLoad = True Then
        Else
            Procesa_grid()
        End If
    End Sub

    Private Sub dtpFechaFin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        If bLoad = True Then
        Else
            Procesa_grid()
        End If
    End Sub

    ''' <summary>
    ''' Fills the aNom, aPag and aSal columns of each loaded tabDot row from the supplier table and
    ''' the vwCdx payments, moving PBar1 one step per row. Rows are read by position from the table,
    ''' not the view. The positions line up because this always runs right after Exhibe_grid, before
    ''' any filter is applied to the fresh DefaultView.
    ''' </summary>
    Private Sub Calcular_Pagos()
        If davDot.Count > 0 Then
            intMax = davDot.Count
            Parametros_ProgressBar()
            ' Carga_Pagos has to run first so datCdx holds the payments summed below. cnnBDOpePrv
            ' has to be open because Leer_Prv queries on it for every row.
            Carga_Pagos()
            cnnBDOpePrv.ConnectionString = modstrCnnBDOpe
            cnnBDOpePrv.Open()

            For intI = 0 To davDot.Count - 1
                PBar1.PerformStep()
                Try
                    dr1 = dasDot.Tables("tabDot").Rows(intI)
                    ' Errors within a row, such as a null aPrv or aTotDoc, are swallowed and the
                    ' loop moves on, leaving that row's columns as they were. Only a failure to
                    ' get the row itself is shown.
                    Try
                        strClavePrv = dr1.Item("aPrv")
                        Leer_Prv()
                        dr1.Item("aNom") = strNomPrv
                        Try
                            ' A null aDoc makes the key empty, and PreparaStr then writes the
                            ' unquoted word NULL into the filter.
                            strClaveDoc = dr1.Item("aDoc")
                        Catch ex As Exception
                            strClaveDoc = ""
                        End Try
                        decTot = dr1.Item("aTotDoc")
                        strFilPrv = "(aPrv = " + PreparaStr(strClavePrv) + ")"
                        strFilDoc = "(aDoc = " + PreparaStr(strClaveDoc) + ")"
                        strFiltro = strFilPrv + " AND " + strFilDoc
                        Try
                            ' Compute sums aTot over this supplier's payments for this document.
                            ' When none match it returns DBNull, CDec throws, and the amount paid
                            ' falls back to 0. Example: aTotDoc 1000 with payments of 300 and 200
                            ' gives aPag 500 and aSal 500.
                            decPag = CDec(datCdx.Compute("SUM(aTot)", strFiltro))
                        Catch ex As Exception
                            decPag = 0
                        End Try
                        decSal = decTot - decPag
                        dr1.Item("aPag") = decPag
                        dr1.Item("aSal") = decSal
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next intI
            cnnBDOpePrv.Close()
            cnnBDOpePrv.Dispose()
            PBar1.Visible = False
        End If
        ' lblTotal shows the decSal of the last row processed here. Both callers then run
        ' Procesa_grid, which recomputes it.
        lblNumReg.Text = davDot.Count.ToString
        lblTotal.Text = Format(decSal, "#,##0.00").ToString
    End Sub

    ''' <summary>
    ''' Loads all vwCdx rows, or only those of supplier modCvePrv when one is set, into datCdx for
    ''' the sums in Calcular_Pagos. On failure the error is shown and datCdx keeps whatever it held
    ''' before.
    ''' </summary>
    Private Sub Carga_Pagos()
        Try
            cnnBDCdx.ConnectionString = modstrCnnBDDOT
            cnnBDCdx.Open()
            If modCvePrv = "" Then
                strCdx = "SELECT * FROM vwCdx "
            Else
                strCdx = "SELECT * FROM vwCdx WHERE aPrv = " + PreparaStr(modCvePrv)
            End If

            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCdx)
            dasCdx = New DataSet()
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up strClavePrv in OpePrv on the already open cnnBDOpePrv. It sets strRfc, strNomPrv,
    ''' strTte and strTop from columns 1, 2, 14 and 15 by position. Each one is left blank when its
    ''' column is null or not text, because GetString then throws.
    ''' </summary>
    Private Sub Leer_Prv()
        Try
            bolExistePrv = False
            ' A provider key missing from OpePrv gives an empty name, not the previous row's.
            strNomPrv = ""
            strPrv = "SELECT * FROM OpePrv WHERE OpePrv_Cve = " + PreparaStr(strClavePrv)
            cmdPrv = New SqlCommand(strPrv, cnnBDOpePrv)
            dapPrv.SelectCommand = New SqlCommand(strPrv, cnnBDOpePrv)
            darPrv = cmdPrv.ExecuteReader()
            If darPrv.HasRows Then
                If darPrv.Read() Then
                    Try
                        strRfc = darPrv.GetString(1).Trim
                    Catch ex As Exception
                        strRfc = ""
                    End Try
                    Try
                        strNomPrv = darPrv.GetString(2).Trim
                    Catch ex As Exception
                        strNomPrv = ""
                    End Try
                    Try
                        strTte = darPrv.GetString(14).Trim
                    Catch ex As Exception
                        strTte = ""
                    End Try
                    Try
                        strTop = darPrv.GetString(15).Trim
                    Catch ex As Exception
                        strTop = ""
                    End Try
                    bolExistePrv = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPrv.Dispose()
            dapPrv.Dispose()
            ' The reader must be closed before the next lookup, since Calcular_Pagos reuses the
            ' same connection for every row.
            If darPrv IsNot Nothing Then darPrv.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Applies the current filters to davDot and rebinds the grid. It then shows the row count,
    ''' sums aTotal over the visible rows into lblTotal and selects the first row.
    ''' </summary>
    Private Sub Procesa_grid()

        ' Unselects the rows while they exist: the grid keeps their numbers when its view shrinks.
        For intI = 0 To davDot.Count - 1
            grdDot.UnSelect(intI)
        Next
        grdDot.DataSource = Nothing
        Ejecuta_Proceso()
        grdDot.DataSource = davDot
        grdDot.Enabled = davDot.Count > 0
        lblNumReg.Text = davDot.Count.ToString
        decSal = 0
        If davDot.Count > 0 Then
            For intI = 0 To davDot.Count - 1
                ' Moving CurrentRowIndex raises CurrentCellChanged, and grddot_Click then selects
                ' that row, so each row is unselected again right away. Null or non-numeric aTotal
                ' values are skipped: totals of 100, 250.5 and a null give 350.5, shown as 350.50.
                grdDot.CurrentRowIndex = intI
                grdDot.UnSelect(grdDot.CurrentRowIndex)
                Try
                    decSal = decSal + CDec(davDot.Item(grdDot.CurrentRowIndex).Item("aTotal"))
                Catch ex As Exception

                End Try
            Next
        End If
        lblTotal.Text = Format(decSal, "#,##0.00").ToString
        If davDot.Count = 0 Then
        Else
            ' Only the first row ends up current and selected.
            grdDot.CurrentRowIndex = 0
            grdDot.Select(0)
        End If
    End Sub

    ''' <summary>
    ''' Builds the RowFilter from the name prefix and the month, joining them with AND when both are
    ''' set. cmbMes index 12 means every month, and indexes 0 to 11 become months 1 to 12. For
    ''' example, index 2 gives (aMes = '3').
    ''' </summary>
    Private Sub Ejecuta_Proceso()
        ' The name matches as a prefix: the text goes through EscapaLike and gets a trailing *
        ' wildcard for LIKE.
        strFilNombre = "(aNom LIKE " + PreparaStr(EscapaLike(txtNombre.Text) + "*") + ")"
        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        strFilFecha = "(aFec >= " + PreparaStr(dtpFechaIni.Value.ToShortDateString) + " AND aFec <= " + PreparaStr(dtpFechaFin.Value.ToShortDateString) + ")"
        strFilMes = "(aMes = " + PreparaStr((cmbMes.SelectedIndex + 1).ToString) + ")"
        strFiltro = ""
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If
        If cmbMes.SelectedIndex <> 12 Then
            If strFiltro = "" Then
                strFiltro = strFilMes
            Else
                strFiltro = strFiltro + " AND " + strFilMes
            End If
        End If
        davDot.RowFilter = strFiltro
        ' The same filter text is also kept in the module-level modStrFiltro.
        modStrFiltro = strFiltro
    End Sub
    ''' <summary>
    ''' Disables the grid together with the filter-reset and return buttons.
    ''' </summary>
    Private Sub Inactivar_campos()

        grdDot.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub
    ''' <summary>
    ''' Copies the key, document, supplier, total and aCon of the current row to the module fields
    ''' that are read after the form closes. CurrentRowIndex indexes davDot, so it takes the row as
    ''' displayed, with the filter and any sort applied. CDec and CInt throw on an empty or
    ''' non-numeric value.
    ''' </summary>
    Private Sub Asigna_campos()

        modClaveDot = davDot(grdDot.CurrentRowIndex).Item("aCve").ToString.Trim

        modClaveDoc = davDot(grdDot.CurrentRowIndex).Item("aDoc").ToString.Trim
        modClavePrv = davDot(grdDot.CurrentRowIndex).Item("aPrv").ToString.Trim
        modDecTotal = CDec(davDot(grdDot.CurrentRowIndex).Item("aTotal").ToString.Trim)
        modIntCon = CInt(davDot(grdDot.CurrentRowIndex).Item("aCon").ToString.Trim)


    End Sub
    Private Sub Tool_tips()

        ToolTip1.SetToolTip(grdDot, "Doble click en registro para insertar" + Chr(13) + "Click en columna para ordenar")

    End Sub
    ''' <summary>
    ''' Loads vwDoc (modTipRep 0) or vwPag (modTipRep 1), narrowed to supplier modCvePrv when one is
    ''' set, into a fresh tabDot. Its DefaultView becomes the new davDot bound to the grid. The new
    ''' DataSet drops the previous load's rows, names, balances and filter, so callers run
    ''' Calcular_Pagos and Procesa_grid after it.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDDot.ConnectionString = modstrCnnBDDOT
            cnnBDDot.Open()
            strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
            strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
            strFilFecha = "(aFec >= " + PreparaStr(dtpFechaIni.Value.ToShortDateString) + " AND aFec <= " + PreparaStr(dtpFechaFin.Value.ToShortDateString) + ")"
            If modCvePrv = "" Then
                Select Case modTipRep
                    Case 0
                        strDot = "SELECT * FROM vwDoc "
                    Case 1
                        strDot = "SELECT * FROM vwPag "
                End Select

            Else
                Select Case modTipRep
                    Case 0
                        strDot = "SELECT * FROM vwDoc WHERE aPrv = " + PreparaStr(modCvePrv)
                    Case 1
                        strDot = "SELECT * FROM vwPag WHERE aPrv = " + PreparaStr(modCvePrv)
                End Select
            End If
            dapDot.SelectCommand = New SqlCommand(strDot, cnnBDDot)
            dasDot = New DataSet()
            dapDot.Fill(dasDot, "tabDot")
            datDot = dasDot.Tables("tabDot")
            If Not dasDot Is Nothing Then
                davDot = New DataView
                davDot = dasDot.Tables("tabDot").DefaultView
                ' Keeps the grid from offering a blank row for new records.
                davDot.AllowNew = False
                grdDot.DataSource = davDot
                If davDot.Count = 0 Then
                Else
                    grdDot.Select(0)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapDot.Dispose()
            dasDot.Dispose()
            cnnBDDot.Close()
            cnnBDDot.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Fills davCdxIns and its table with every vwIns row through a separate connection.
    ''' Cargar_Imagenes and Ejecuta_Filtro work on this view and table, so this must run before
    ''' them.
    ''' </summary>
    Private Sub Leer_CdxIns()
        Try
            cnnBDOpeCdxIns.ConnectionString = modstrCnnBDOpe
            cnnBDOpeCdxIns.Open()

            strCdxIns = "SELECT * FROM vwIns "
            dapCdxIns.SelectCommand = New SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            dasCdxIns = New DataSet()
            dapCdxIns.Fill(dasCdxIns, "tblCdxIns")               ' Llenado del DataSet 
            datCdxIns = dasCdxIns.Tables("tblCdxIns")

            If Not dasCdxIns Is Nothing Then
                davCdxIns = New DataView()                          ' Su utiliza el DataView para realizar filtros 
                davCdxIns = dasCdxIns.Tables("tblCdxIns").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' For each row loaded by Leer_CdxIns, stores an image file's bytes in the aJpg column through
    ''' Cargar_Imagen. A row that fails is skipped.
    ''' </summary>
    Private Sub Cargar_Imagenes()
        cnnBDOpeCdx.ConnectionString = modstrCnnBDOpe
        cnnBDOpeCdx.Open()

        For intI = 0 To davCdxIns.Count - 1
            Try
                dr1 = dasCdxIns.Tables("tblCdxIns").Rows(intI)
                strNomImg = dr1.Item("aImg")
                ' Cargar_Imagen writes to the row held in dr1, so dr1 must be set first.
                Cargar_Imagen()
            Catch ex As Exception
            End Try
        Next intI
        cnnBDOpeCdx.Close()
        cnnBDOpeCdx.Dispose()
    End Sub
    ''' <summary>
    ''' Reads the file named by strNomImg from the fixed image folder, or a fixed default image when
    ''' that file is missing. It stores all the bytes in aJpg of dr1. Errors are ignored, leaving
    ''' aJpg unchanged.
    ''' </summary>
    Private Sub Cargar_Imagen()
        Try
            If File.Exists("C:\SierraDocs\BitMaps\Insumos\" + strNomImg) Then
                fs = New FileStream("C:\SierraDocs\BitMaps\Insumos\" + strNomImg, FileMode.Open)
            Else
                fs = New FileStream("C:\SierraDocs\Imag\sierra1x.png", FileMode.Open)
            End If
            br = New BinaryReader(fs)
            Dim bytImagen(fs.Length) As Byte
            bytImagen = br.ReadBytes(fs.Length)
            dr1.Item("aJpg") = bytImagen
        Catch ex As Exception
        Finally
            br.Close()
            fs.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Filters davCdxIns by name prefix, the same way Ejecuta_Proceso does for davDot, and shares
    ''' the filter through modStrFiltro.
    ''' </summary>
    Private Sub Ejecuta_Filtro()
        strFilNombre = "(aNom LIKE " + PreparaStr(txtNombre.Text + "*") + ")"
        strFiltro = ""
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If
        davCdxIns.RowFilter = strFiltro
        modStrFiltro = strFiltro
    End Sub

    ''' <summary>
    ''' Clears the name, selects index 12 (all months) and resets both date pickers to the full
    ''' range of document dates.
    ''' </summary>
    Private Sub Inicializar_filtros()
        txtNombre.Text = ""
        cmbMes.SelectedIndex = 12
        Limite_Fechas()
    End Sub

    ''' <summary>
    ''' Turns a value into a quoted literal for SQL and RowFilter text: single quotes are doubled,
    ''' then the result is trimmed and wrapped in quotes, so " a'b " becomes 'a''b'. A blank or
    ''' whitespace-only value gives the unquoted word NULL.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" + strValor.Trim + "'"
    End Function
    ''' <summary>
    ''' Bounds both date pickers by the earliest and latest DotDoc_Fec and moves them to those ends,
    ''' so the initial range covers every document. If the table is empty, ExecuteScalar returns
    ''' DBNull, the Date conversion throws, and today is used instead.
    ''' </summary>
    Private Sub Limite_Fechas()
        Try
            cnnBDDotFec.ConnectionString = modstrCnnBDDOT
            cnnBDDotFec.Open()

            ' el valor mínimo para las fechas
            strFec = "SELECT MIN(DotDoc_Fec) FROM DotDoc"
            cmdFec = New SqlCommand(strFec, cnnBDDotFec)
            Try
                datFecha1 = cmdFec.ExecuteScalar()
            Catch ex As Exception
                datFecha1 = Today
            End Try

            ' el valor máximo para las fechas
            strFec = "SELECT MAX(DotDoc_Fec) FROM DotDoc"
            cmdFec = New SqlCommand(strFec, cnnBDDotFec)
            Try
                datFecha2 = cmdFec.ExecuteScalar()
            Catch ex As Exception
                datFecha2 = Today
            End Try

            dtpFechaIni.MinDate = datFecha1
            dtpFechaIni.MaxDate = datFecha2
            dtpFechaFin.MinDate = datFecha1
            dtpFechaFin.MaxDate = datFecha2
            dtpFechaIni.Text = datFecha1.ToShortDateString
            dtpFechaFin.Text = datFecha2.ToShortDateString

        Catch ex As Exception
        Finally
            cnnBDDotFec.Close()
            cnnBDDotFec.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Picking a month reloads tabDot from the database and recalculates names and balances before
    ''' the month filter is applied. The name and date handlers only refilter.
    ''' </summary>
    Private Sub cmbMes_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMes.SelectedIndexChanged
        If bLoad = True Then
        Else
            ' The month's new view replaces this one, so its rows are unselected first (see Procesa_grid).
            For intI = 0 To davDot.Count - 1
                grdDot.UnSelect(intI)
            Next
            Exhibe_grid()
            Calcular_Pagos()
            Procesa_grid()
        End If
    End Sub
    ''' <summary>
    ''' Sets PBar1 to run from 0 to intMax in steps of 1. Calcular_Pagos sets intMax to the row
    ''' count.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

    ''' <summary>
    ''' Makes sure a Diot folder exists and points strPath at it. Normally it is on the current
    ''' drive: a current folder of D:\App gives D:\Diot. When modCnx is 1 it is on the c share of
    ''' server modNomSvrSql instead. Errors while creating a folder are ignored.
    ''' </summary>
    Private Sub Validar_CarpetaDiot()

        If Not Directory.Exists(strPathDiot) Then
            Try
                Directory.CreateDirectory(strPathDiot)
            Catch ex As Exception
            End Try
        End If
        strPath = Mid(CurDir, 1, 2) + strPathDiot

        Select Case modCnx
            Case 0
            Case 2
            Case 1
                strPath = "\\" + modNomSvrSql + "\c" + strPathDiot
                If Not Directory.Exists(strPath) Then
                    Try
                        Directory.CreateDirectory(strPath)
                    Catch ex As Exception
                    End Try
                End If
        End Select
    End Sub

End Class
