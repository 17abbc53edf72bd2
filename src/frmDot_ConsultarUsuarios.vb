' Lets the user pick one user from the SegUsuarios table shown in a grid, or print that list. The
' chosen key, name and short name go back through shared module variables. On load the form fills
' the status bar and clears the shared variables. It then loads the whole table into memory once
' and binds the grid to it. Choosing a row, by double-click or by the first active toolbar button,
' calls Asigna_campos and closes the form, so the caller reads the module values after the form
' closes.
Option Strict Off
Option Explicit On 
Imports System.Data.SqlClient
Public Class frmDot_ConsultarUsuarios

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier código de inicialización después de InitializeComponent()

    End Sub

    Private claExhibeLogo As claseExhibeLogo = New claseExhibeLogo
    Private cnnBDSEG As New SqlConnection
    Private dapUsuarios As New SqlDataAdapter
    Public dasUsuarios As New DataSet
    Private cmdUsuarios As New SqlCommand
    Private strUsuarios As String
    ''' <summary>
    ''' Default view of the loaded table. The grid, bound to the same table, shows this view, so
    ''' grid row indexes and column sorting line up with it.
    ''' </summary>
    Private davUsuarios As New DataView
    Private intMensaje As Integer
    Private intRenglon As Integer = -1
    Private intCol As Integer = -1
    Private intColAnt As Integer = -1
    Private strColSort As String

    Private Sub frmVip_ConsultarUsuarios_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        sbaPrincipal.Panels.Item(0).Text = modClaveLicencia
        sbaPrincipal.Panels.Item(1).Text = modNombreEmpresa
        sbaPrincipal.Panels.Item(2).Text = modClaveUsuarioAcceso
        sbaPrincipal.Panels.Item(3).Text = modNombreUsuarioAcceso

        ' Clearing modClave here means it stays empty unless a row is chosen before the form
        ' closes.
        modClaveUsuario = ""
        modStrFiltro = ""
        modStrSort = ""
        modClave = ""
        Exhibe_grid()
        Tool_tips()
        modStrSort = ""
    End Sub

    Private Sub tlbPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbPrincipal.ButtonClick
        ' Buttons are matched by their position in the toolbar, so reordering the toolbar changes
        ' which action runs.
        Select Case tlbPrincipal.Buttons.IndexOf(e.Button)
            Case 1
                Try
                    Asigna_campos()
                    Me.Close()
                Catch ex As Exception
                End Try
            Case 3
                Dim frmImpRep As frmDot_ImpReportes
                Cursor.Current = Cursors.WaitCursor
                Try
                    ' The report form gets the live view, so it prints rows in the order the user
                    ' sorted them in the grid.
                    modDataView = davUsuarios
                    modRep = 91
                    frmImpRep = New frmDot_ImpReportes
                    frmImpRep.ShowDialog()
                    ' Once the dialog closes, the report action is recorded through
                    ' Registra_seguridad using these two values.
                    strTipo = "R"
                    strActividad = "Reporte: Catálogo de usuarios"
                    Registra_seguridad()
                Catch ex As Exception
                    MessageBox.Show("Error al imprimir reporte:" & CStr(Err.Number) & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                Cursor.Current = Cursors.Default
        End Select
    End Sub

    ''' <summary>
    ''' Highlights the whole current row when the cell changes or the grid is clicked. The count
    ''' check keeps an empty view from being selected.
    ''' </summary>
    Private Sub grdUsuarios_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
                   Handles grdUsuarios.CurrentCellChanged, grdUsuarios.DoubleClick, grdUsuarios.DoubleClick, grdUsuarios.Click
        If davUsuarios.Count > 0 Then
            grdUsuarios.Select(grdUsuarios.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdUsuarios_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) _
                   Handles grdUsuarios.DoubleClick
        ' Checked on the view: Mono leaves CurrentRowIndex at 0, not -1, when the grid has no rows.
        If davUsuarios.Count > 0 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    Private Sub Asigna_campos()
        ' Values are read from the view at the grid's current position, then converted to text and
        ' trimmed, so a key padded with trailing spaces comes back without them.
        modClave = davUsuarios.Item(grdUsuarios.CurrentRowIndex).Item("SegUsuarios_ClaveUsuario").ToString.Trim
        modNol = davUsuarios.Item(grdUsuarios.CurrentRowIndex).Item("SegUsuarios_NombreUsuario").ToString.Trim
        modNoc = davUsuarios.Item(grdUsuarios.CurrentRowIndex).Item("SegUsuarios_NombreCorto").ToString.Trim
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(Me.grdUsuarios, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            cnnBDSEG.Open()

            'Usuarios
            strUsuarios = "SELECT * " & _
                          "FROM SegUsuarios "
            ' The adapter opens no connection of its own here because cnnBDSEG is already open.
            dapUsuarios = New SqlDataAdapter(strUsuarios, cnnBDSEG)
            dasUsuarios = New DataSet
            dapUsuarios.Fill(dasUsuarios, "SegUsuarios")
            If Not dasUsuarios Is Nothing Then
                grdUsuarios.DataSource = dasUsuarios.Tables("SegUsuarios")
                davUsuarios = dasUsuarios.Tables("SegUsuarios").DefaultView
                ' Preselects the first row so that choosing right away returns a valid user.
                If davUsuarios.Count > 0 Then
                    grdUsuarios.Select(0)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid:" & CStr(Err.Number) & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The adapter and dataset are disposed and the connection is closed even if Fill
            ' fails. The grid keeps showing the rows already loaded into the table.
            dapUsuarios.Dispose()
            dasUsuarios.Dispose()
            cnnBDSEG.Close()
            cnnBDSEG.Dispose()
        End Try
    End Sub

End Class
