' Stand-in for Crystal Reports (CrystalDecisions.CrystalReports.Engine and
' CrystalDecisions.Windows.Forms): no layout is rendered; the viewer shows the report's
' parameters and the rows of its data table.
Imports System.Collections.Generic
Imports System.Data
Imports System.Drawing
Imports System.Windows.Forms

Namespace CrystalDecisions.CrystalReports.Engine
    Public Class ReportDocument
        Public Datos As DataTable
        Public ReadOnly Parametros As New Dictionary(Of String, Object)

        Public Sub SetDataSource(ByVal datTabla As DataTable)
            Datos = datTabla
        End Sub

        Public Sub SetParameterValue(ByVal strNombre As String, ByVal objValor As Object)
            Parametros(strNombre) = objValor
        End Sub

        ' Nothing to release: the stand-in makes no print job and no temporary file.
        Public Sub Close()
        End Sub

        Public Sub Dispose()
        End Sub
    End Class
End Namespace

Namespace CrystalDecisions.Windows.Forms
    Public Class PageView
        Inherits Control
    End Class

    Public Class CrystalReportViewer
        Inherits Control
        Public ActiveViewIndex As Integer
        Public BorderStyle As System.Windows.Forms.BorderStyle
        Public DisplayGroupTree, ShowCloseButton, ShowGroupTreeButton, ShowRefreshButton As Boolean
        Public SelectionFormula, ViewTimeSelectionFormula As String
        Public ReadOnly txtParametros As New TextBox
        Public ReadOnly grdDatos As New DataGrid
        Private objReporte As Object

        Public Sub New()
            txtParametros.Multiline = True
            txtParametros.ReadOnly = True
            txtParametros.Dock = DockStyle.Top
            txtParametros.Height = 90
            grdDatos.Dock = DockStyle.Fill
            grdDatos.ReadOnly = True
            Controls.Add(grdDatos)
            Controls.Add(txtParametros)
        End Sub

        Public Property ReportSource() As Object
            Get
                Return objReporte
            End Get
            Set(ByVal value As Object)
                objReporte = value
                If value Is Nothing Then txtParametros.Text = "" : grdDatos.DataSource = Nothing : Exit Property
                Dim cyr As CrystalDecisions.CrystalReports.Engine.ReportDocument = value
                Dim strTexto As String = cyr.GetType.Name
                For Each par As KeyValuePair(Of String, Object) In cyr.Parametros
                    strTexto &= vbCrLf & par.Key & ": " & Convert.ToString(par.Value)
                Next
                txtParametros.Text = strTexto
                grdDatos.DataSource = cyr.Datos
            End Set
        End Property

        ''' <summary>
        ''' Zoom does nothing in this stub, whereas the real viewer changes the magnification of the
        ''' displayed report.
        ''' </summary>
        Public Sub Zoom(ByVal intFactor As Integer)
        End Sub
    End Class
End Namespace
