' Shows a pick-list of cities in a grid and hands the chosen city's key back through the shared
' module variable modClaveCiudad. On load, Exhibe_grid fills the grid from vwCiu and keeps the
' table's default view in davCiudades. A double-click or toolbar button 1 copies the current row's
' aCve and closes the form. Toolbar button 3 passes the same view to the report form and then
' records the report in the security log. The callers read their result only from the module
' variables.
Option Strict Off
Option Explicit On 
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared
Imports System.Runtime.Remoting.Lifetime

Public Class frmDot_ConsultaCiudades

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    Dim claExhibeLogo As New claseExhibeLogo

    Dim cnnBDOpe As New SqlConnection
    Dim dapCiudades As New SqlDataAdapter
    Dim dasCiudades As New DataSet
    Dim cmdCiudades As New SqlCommand
    Dim strCiudades As String
    Dim davCiudades As New DataView
    Dim claRegSeg As New claseRegistraSeguridad
    Dim intMensaje As Integer
    Dim intRenglon As Integer = -1
    Dim intCol As Integer = -1
    Dim intColAnt As Integer = -1
    Dim strColSort As String
#Region "Programas creados"
    Private Sub frmCom_CatalogoCiudades_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        ' Cleared first so a caller sees an empty key if the form is closed without picking a
        ' city.
        modClaveCiudad = ""
        Exhibe_grid()
        Tool_tips()
        modStrSort = ""
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            ' Select button: with an empty view, message 1 is shown and the form stays open.
            ' Otherwise the key is taken and the form closes.
            Case 1
                Try
                    If davCiudades.Count = 0 Then
                        intMensaje = 1
                        Exhibe_mensaje()
                    Else
                        Asigna_campos()
                        Me.Close()
                    End If
                Catch ExcepcionManejada As Exception
                End Try
            Case 3
                Try
                    mRep = 0
                    modRep = 5
                    ' The report gets the live view, so it follows whatever sort order the grid
                    ' has applied.
                    modDataView = davCiudades
                    Dim frmImpRep As New frmDot_ImpReportes
                    frmImpRep.ShowDialog()
                    strTipo = "R"
                    strActividad = "Reporte: Catálogo de ciudades"
                    ' strTipo and strActividad are set just before this call and describe the
                    ' logged action. It runs only after the report dialog closes.
                    Call Registra_seguridad()
                Catch ExcepcionManejada As Exception
                    MessageBox.Show(ExcepcionManejada.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
        End Select
    End Sub

    ''' <summary>
    ''' Handles both Click and DoubleClick and highlights the whole current row. The view is empty
    ''' when the grid has no rows (Mono gives CurrentRowIndex 0, not -1, on an empty grid).
    ''' </summary>
    Private Sub grdCiudades_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCiudades.DoubleClick, grdCiudades.Click
        If davCiudades.Count > 0 Then
            grdCiudades.Select(grdCiudades.CurrentRowIndex)
        End If
    End Sub
    ''' <summary>
    ''' Also handled by grdCiudades_Click, so on a double-click the row is highlighted and then
    ''' picked. The Count check keeps an empty grid from indexing the view.
    ''' </summary>
    Private Sub grdCiudades_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCiudades.DoubleClick
        If davCiudades.Count > 0 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Turns off the grid and the select and report buttons (indexes 1 and 3).
    ''' </summary>
    Private Sub Inactivar_campos()
        grdCiudades.Enabled = False
        tbaPrincipal.Buttons.Item(1).Enabled = False
        tbaPrincipal.Buttons.Item(3).Enabled = False

    End Sub
    Private Sub Asigna_campos()
        ' The grid is bound to the table, so it displays through the table's DefaultView. The
        ' grid's row index therefore lines up with the rows in davCiudades, including after a
        ' column sort.
        modClaveCiudad = davCiudades.Item(grdCiudades.CurrentRowIndex)("aCve").ToString.Trim
    End Sub
    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdCiudades, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                MessageBox.Show("Campo sin información", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Case 2
                MessageBox.Show("No se permite doble click", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select

    End Sub
    Private Sub Exhibe_grid()
        Try
            ' The connection is opened only for the fill and is closed in Finally, whether the
            ' fill succeeds or fails.
            cnnBDOpe.ConnectionString = modstrCnnBDOpe
            cnnBDOpe.Open()
            strCiudades = "SELECT * FROM vwCiu "
            dapCiudades = New SqlDataAdapter(strCiudades, cnnBDOpe)
            dasCiudades = New DataSet
            dapCiudades.Fill(dasCiudades, "tblCiu")
            If Not dasCiudades Is Nothing Then
                grdCiudades.DataSource = dasCiudades.Tables("tblCiu")
                ' The same DefaultView the grid shows. It is used later for the empty checks, for
                ' the key lookup and for the report.
                davCiudades = dasCiudades.Tables("tblCiu").DefaultView
                If davCiudades.Count > 0 Then
                    grdCiudades.Select(0)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The grid and davCiudades still refer to the filled table after these disposals.
            dapCiudades.Dispose()
            dasCiudades.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub
#End Region
End Class
