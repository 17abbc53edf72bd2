''' <summary>
''' Shows one Crystal report in the viewer, chosen by module-level values (modRep, and mRep for
''' cases 2 and 5) that must be set before the form loads. On Load, ExhibeReporte copies the rows
''' visible in modDataView into a private table through Convierte_DataView_en_Tabla, binds that
''' table to the matching report document, fills its parameters from module values and hands it to
''' the viewer. Twelve report documents are created as fields with the form, while the DIOT, Cec and
''' catalog reports are created inside their branch. On Closed the viewer is detached first, then
''' the report it was showing and every field report are closed and disposed. A failure while
''' binding or setting parameters shows a message box.
''' </summary>
Public Class frmDot_ImpReportes

    ''' <summary>
    ''' Field reports are created with the form even if they are never shown; the Closed handler
    ''' disposes all twelve, so a new field report must also be added to the array there.
    ''' </summary>
    Dim cyrReporte1 As New cyrGrupos
    Dim cyrReporte3 As New cyrDocs
    Dim cyrReporte4 As New cyrPag
    Dim cyrReporte33 As New cyrDocsCxp
    Dim cyrReporte6 As New cyrProveedores
    Dim cyrReporte8 As New cyrProveedores2
    Dim cyrReporte41 As New cyrCuentas3
    Dim cyrReporte51 As New cyrZonas
    Dim cyrReporte55 As New cyrPaises
    Dim cyrReporte60 As New cyrBancosSat
    Dim cyrReporte90 As New cyrRepSeguridad
    Dim cyrReporte91 As New cyrRepUsuarios
    ''' <summary>
    ''' Every branch assigns modDataView here before calling Convierte_DataView_en_Tabla, because
    ''' the conversion reads this field rather than taking a parameter.
    ''' </summary>
    Dim davCdx As New DataView
    ''' <summary>
    ''' Replaced by a fresh clone on each conversion, so a table already bound to a report is never
    ''' changed afterwards.
    ''' </summary>
    Dim datTabla As New DataTable
    Dim datTabla2 As New DataTable
    Dim datTabla3 As New DataTable
    Dim intI As Integer
    Dim strMon As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmCnt_ImpReportes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The wait cursor covers the whole load; ExhibeReporte also sets it and resets it to
        ' Default when it ends.
        Cursor.Current = Cursors.WaitCursor
        ' Se dan instrucciones para exhibir el reporte
        ExhibeReporte()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub frmCnt_ImpReportes_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' The current report is read before the viewer's source is cleared, because afterwards
        ' this local is the only way to reach a report created inside a branch.
        Dim rptActual As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(Me.CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
        ' The array serves two purposes: it identifies field reports and it drives their disposal.
        Dim reportes() As CrystalDecisions.CrystalReports.Engine.ReportDocument = {cyrReporte1, cyrReporte3, cyrReporte4, cyrReporte33, cyrReporte6, cyrReporte8, cyrReporte41, cyrReporte51, cyrReporte55, cyrReporte60, cyrReporte90, cyrReporte91}
        ' The viewer is detached first so it no longer points at documents that are about to be
        ' disposed.
        Me.CrystalReportViewer1.ReportSource = Nothing
        ' DIOT, Cec and catalog reports are created per call and are reached only through the viewer.
        If rptActual IsNot Nothing AndAlso Array.IndexOf(reportes, rptActual) < 0 Then
            ' Array.IndexOf returns -1 for a report that is not a field, such as a cyrDiot created
            ' in case 2, so only that report is closed here and no field report is closed twice.
            rptActual.Close()
            rptActual.Dispose()
        End If
        ' Every field report is closed and disposed, whether or not it was displayed.
        For Each rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument In reportes
            rpt.Close()
            rpt.Dispose()
        Next
    End Sub 'frmCnt_ImpReportes_Closed

    ''' <summary>
    ''' Each branch follows the same order: set davCdx, copy it into datTabla, SetDataSource, set
    ''' parameters, assign ReportSource, then Zoom. A modRep value with no Case, for example 7,
    ''' matches nothing, so the viewer stays empty and no message is shown.
    ''' </summary>
    Private Sub ExhibeReporte()
        Cursor.Current = Cursors.WaitCursor

        ' Variable para identificar el Reporte que se va a exhibir
        Dim intReporte As Integer = modRep

        Select Case intReporte
            Case 1
                ' Reporte de Grupos
                Try
                    ' The data source is set before the parameters, and the report reaches the
                    ' viewer only after both succeed, so a failure leaves the viewer without this
                    ' report.
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte1.SetDataSource(datTabla)
                    ' The parameter name has to match one defined in the report document; an
                    ' unknown name throws and ends up in the Catch below.
                    cyrReporte1.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    Me.CrystalReportViewer1.ReportSource = cyrReporte1
                    Me.CrystalReportViewer1.Zoom(1)
                Catch exc As Exception
                    ' The Catch fills the VB Err object from the exception, so Err.Number and
                    ' Err.Description describe the same failure that exc holds.
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 2
                ' Reporte de DIOT
                Select Case mRep
                    ' mRep picks between two report types within case 2; any other value shows
                    ' nothing.
                    Case 0
                        ' Created per call instead of as a field; it stays alive through the
                        ' viewer and is disposed by the Closed handler.
                        Dim Reporte2 As New cyrDiot
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            Reporte2.SetDataSource(datTabla)
                            Reporte2.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            Reporte2.SetParameterValue("Mes", modMes)
                            ' The value is text built from mIva0. The "##" format drops decimals
                            ' by rounding and shows no leading zero, so mIva0 = 16 gives "Act16",
                            ' 15.6 also gives "Act16", and 0 gives just "Act".
                            Reporte2.SetParameterValue("Act15", "Act" & Format(mIva0, "##"))
                            Reporte2.SetParameterValue("IvaN15", "IvaN" & Format(mIva0, "##"))
                            ' The parameter names stay fixed while the numeric suffix follows
                            ' mIva1, so mIva1 = 8 gives "Act8" for the parameter named Act10.
                            Reporte2.SetParameterValue("Act10", "Act" & Format(mIva1, "##"))
                            Reporte2.SetParameterValue("IvaN10", "IvaN" & Format(mIva1, "##"))
                            Reporte2.SetParameterValue("Imp15", "Imp" & Format(mIva0, "##"))
                            Reporte2.SetParameterValue("IvaI15", "IvaI" & Format(mIva0, "##"))
                            Reporte2.SetParameterValue("Imp10", "Imp" & Format(mIva1, "##"))
                            Reporte2.SetParameterValue("IvaI10", "IvaI" & Format(mIva1, "##"))
                            Me.CrystalReportViewer1.ReportSource = Reporte2
                            Me.CrystalReportViewer1.Zoom(1)
                        Catch exc As Exception
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 1
                        ' Shares the variable name with the cyrDiot above; each Case block has its
                        ' own scope, so the two declarations don't clash.
                        Dim Reporte2 As New cyrCec
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            Reporte2.SetDataSource(datTabla)
                            Reporte2.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            Me.CrystalReportViewer1.ReportSource = Reporte2
                            Me.CrystalReportViewer1.Zoom(1)
                        Catch exc As Exception
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                End Select
            Case 3
                ' Reporte de Documentos por Proveedor
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte3.SetDataSource(datTabla)
                    cyrReporte3.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    ' The key and name are joined with two spaces, so key "P01" and name "Name"
                    ' give "P01  Name".
                    cyrReporte3.SetParameterValue("Proveedor", modCvePrv & "  " & modNomPrv)
                    cyrReporte3.SetParameterValue("Act15", "Act" & Format(mIva0, "##"))
                    cyrReporte3.SetParameterValue("Iva15", "Iva" & Format(mIva0, "##"))
                    cyrReporte3.SetParameterValue("Act10", "Act" & Format(mIva1, "##"))
                    cyrReporte3.SetParameterValue("Iva10", "Iva" & Format(mIva1, "##"))
                    Me.CrystalReportViewer1.ReportSource = cyrReporte3
                    Me.CrystalReportViewer1.Zoom(1)
                Catch exc As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 33
                ' Reporte de Documentos por pagar del proveedor (diálogo de Cuentas por pagar)
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte33.SetDataSource(datTabla)
                    cyrReporte33.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    ' This branch takes the key from modClavePrv, while cases 3 and 4 read
                    ' modCvePrv.
                    cyrReporte33.SetParameterValue("Proveedor", modClavePrv & "  " & modNomPrv)
                    Me.CrystalReportViewer1.ReportSource = cyrReporte33
                    Me.CrystalReportViewer1.Zoom(1)
                Catch exc As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 4
                ' Reporte de Documentos por Proveedor
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    ' Same parameters as case 3 but on a separate document, so each keeps its own
                    ' data and parameter values.
                    cyrReporte4.SetDataSource(datTabla)
                    cyrReporte4.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte4.SetParameterValue("Proveedor", modCvePrv & "  " & modNomPrv)
                    cyrReporte4.SetParameterValue("Act15", "Act" & Format(mIva0, "##"))
                    cyrReporte4.SetParameterValue("Iva15", "Iva" & Format(mIva0, "##"))
                    cyrReporte4.SetParameterValue("Act10", "Act" & Format(mIva1, "##"))
                    cyrReporte4.SetParameterValue("Iva10", "Iva" & Format(mIva1, "##"))
                    Me.CrystalReportViewer1.ReportSource = cyrReporte4
                    Me.CrystalReportViewer1.Zoom(1)
                Catch exc As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 5
                ' mRep picks one of three catalog reports; each is a local with the same name
                ' inside its own Case block and is disposed through the viewer on close.
                Select Case mRep
                    Case 0
                        ' Reporte de Ciudades
                        Dim cyrReporte5 As New cyrCiudades
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrReporte5.SetDataSource(datTabla)
                            cyrReporte5.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            Me.CrystalReportViewer1.ReportSource = cyrReporte5
                            Me.CrystalReportViewer1.Zoom(1)
                        Catch exc As Exception
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 1
                        ' Reporte del Catálogo del SAT
                        Dim cyrReporte5 As New cyrCatSat
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrReporte5.SetDataSource(datTabla)
                            cyrReporte5.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            Me.CrystalReportViewer1.ReportSource = cyrReporte5
                            Me.CrystalReportViewer1.Zoom(1)
                        Catch exc As Exception
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 2
                        Dim cyrReporte5 As New cyrCatMon
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrReporte5.SetDataSource(datTabla)
                            cyrReporte5.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            Me.CrystalReportViewer1.ReportSource = cyrReporte5
                            Me.CrystalReportViewer1.Zoom(1)
                        Catch exc As Exception
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                End Select
            Case 6
                ' Reporte de Proveedores
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte6.SetDataSource(datTabla)
                    cyrReporte6.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    ' Cases 6 and 8 pass the same four group and selection values, each to its own
                    ' report document.
                    cyrReporte6.SetParameterValue("Gpo", modGpo)
                    cyrReporte6.SetParameterValue("NomGpo", ModNomGpo)
                    cyrReporte6.SetParameterValue("Sel", modSel)
                    cyrReporte6.SetParameterValue("NomSel", modNomSel)
                    Me.CrystalReportViewer1.ReportSource = cyrReporte6
                    Me.CrystalReportViewer1.Zoom(1)
                Catch exc As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 8
                ' Reporte de Proveedores
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte8.SetDataSource(datTabla)
                    cyrReporte8.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte8.SetParameterValue("Gpo", modGpo)
                    cyrReporte8.SetParameterValue("NomGpo", ModNomGpo)
                    cyrReporte8.SetParameterValue("Sel", modSel)
                    cyrReporte8.SetParameterValue("NomSel", modNomSel)
                    Me.CrystalReportViewer1.ReportSource = cyrReporte8
                    Me.CrystalReportViewer1.Zoom(1)
                Catch exc As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 41
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte41.SetDataSource(datTabla)
                    cyrReporte41.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    Me.CrystalReportViewer1.ReportSource = cyrReporte41
                    Me.CrystalReportViewer1.Zoom(1)
                Catch exc As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 51
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte51.SetDataSource(datTabla)
                    cyrReporte51.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    Me.CrystalReportViewer1.ReportSource = cyrReporte51
                    Me.CrystalReportViewer1.Zoom(1)
                Catch exc As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 55
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte55.SetDataSource(datTabla)
                    cyrReporte55.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    Me.CrystalReportViewer1.ReportSource = cyrReporte55
                    Me.CrystalReportViewer1.Zoom(1)
                Catch exc As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 60
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte60.SetDataSource(datTabla)
                    cyrReporte60.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    Me.CrystalReportViewer1.ReportSource = cyrReporte60
                    Me.CrystalReportViewer1.Zoom(1)
                Catch exc As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 90
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte90.SetDataSource(datTabla)
                    cyrReporte90.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    ' Only this report takes a date-range parameter, and it is passed as modFechas
                    ' holds it, with no formatting.
                    cyrReporte90.SetParameterValue("RangoFechas", modFechas)
                    Me.CrystalReportViewer1.ReportSource = cyrReporte90
                    Me.CrystalReportViewer1.Zoom(1)
                Catch exc As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 91
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte91.SetDataSource(datTabla)
                    cyrReporte91.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    Me.CrystalReportViewer1.ReportSource = cyrReporte91
                    Me.CrystalReportViewer1.Zoom(1)
                Catch exc As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
        End Select
        Cursor.Current = Cursors.Default
    End Sub 'ExhibeReporte


    ''' <summary>
    ''' Clone copies only the schema (columns and constraints) without rows; ImportRow then copies
    ''' each row the view exposes, in the view's order, so the view's filter and sort decide which
    ''' rows reach the report and in what order. An empty view produces an empty table that still
    ''' has the columns. If davCdx is Nothing, reading .Table throws and the caller's Catch reports
    ''' it.
    ''' </summary>
    Private Sub Convierte_DataView_en_Tabla()

        ' Asignamos el Data View a una tabla exclusiva

        datTabla = davCdx.Table.Clone

        ' With Count = 0 the range is 0 To -1 and the body does not run.
        For intI = 0 To davCdx.Count - 1
            datTabla.ImportRow(davCdx(intI).Row)
        Next
    End Sub

    ''' <summary>
    ''' Finds the viewer's child controls by type name, with UCase making the match
    ''' case-insensitive. It hides the status bar and squeezes the tab strip of the first control
    ''' inside the page view.
    ''' </summary>
    Private Sub ConfiguraReporte()

        ' Oculto la Barra de Status del Viewer
        Dim obj As Object
        ' Starting with a detached TabControl gives the With block an object even when no page
        ' view is found; the settings then fall on that unused control.
        Dim tbPages As TabControl = New TabControl
        For Each obj In CrystalReportViewer1.Controls
            Select Case UCase(obj.GetType.Name)
                Case "PAGEVIEW"
                    ' This assignment from Object compiles only with Option Strict Off; if the
                    ' page view's first child is not a TabControl, the assignment that follows
                    ' throws InvalidCastException.
                    Dim p As CrystalDecisions.Windows.Forms.PageView = obj
                    tbPages = p.Controls(0)
                Case "STATUSBAR"
                    CType(obj, StatusBar).Visible = False
            End Select
        Next obj
        With tbPages
            ' A fixed item height of 1 pixel, together with Fixed sizing and button appearance,
            ' shrinks the tab headers until they are practically invisible, while the pages
            ' themselves stay shown.
            .ItemSize = New Size(0, 1)
            .SizeMode = TabSizeMode.Fixed
            .Appearance = TabAppearance.Buttons
        End With

    End Sub 'ConfiguraReporte


End Class
