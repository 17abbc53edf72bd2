''' <summary>
''' Country lookup form that loads every row of vwPai once, binds the grid to that table's default
''' view, and narrows it as the user types a name prefix by changing the view's RowFilter, without
''' querying again. Picking a row, by double click or toolbar button 1, copies its trimmed aCve into
''' modClavePais and closes the form. modClavePais is cleared on load, so it holds a key only after
''' a pick. Toolbar button 3 hands the current view to a report form.
''' </summary>
Public Class frmDot_ConsultarPaises

    Dim claExhibeLogo As New claseExhibeLogo()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Dim cnnBDOpe As New SqlClient.SqlConnection
    Dim cnnBDDot As New SqlClient.SqlConnection
    Dim dapCiudades As New SqlClient.SqlDataAdapter
    Dim dasCiudades As New DataSet
    Dim cmdCiudades As New SqlClient.SqlCommand
    Dim strCiudades As String
    Dim davCiudades As New DataView
    Private claRegSeg As New claseRegistraSeguridad
    Dim intMensaje As Integer

    Dim intRenglon As Integer = -1                          ' Indica el renglón del grid que se seleccionó
    Dim intCol As Integer = -1                              ' Indica la columna que seleccionó para ordenamiento
    Dim intColAnt As Integer = -1                           ' Guarda el valor del último valor de la columna diferente
    Dim strColSort As String                                ' Guarda el nombre de la columna que se selecciono
    Dim strFilNombre As String                              ' Guarda el criterio de filtrado por nombre
    Dim strFiltro As String

    ''' <summary>
    ''' The name filter is reset before the grid is loaded, so the grid opens showing all rows.
    ''' </summary>
    Private Sub frmCom_CatalogoCiudades_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        modClavePais = ""
        Inicializar_filtros()
        Exhibe_grid()
        Tool_tips()
        modStrSort = ""
        txtNombre.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Only indexes 1 and 3 act; a click on any other button is ignored.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 1
                ' If Asigna_campos throws, the exception is dropped without a message and the form
                ' stays open.
                Try
                    Asigna_campos()
                    Me.Close()
                Catch excError As Exception
                End Try
            Case 3
                Try
                    modRep = 55
                    ' The report receives the same DataView as the grid, with its current
                    ' RowFilter and sort.
                    modDataView = davCiudades
                    Dim frmImpRep As New frmDot_ImpReportes
                    frmImpRep.ShowDialog()
                    strTipo = "R"
                    strActividad = "Reporte: Catálogo de paises"
                    Registra_seguridad()
                Catch excError As Exception
                    MessageBox.Show("Error al imprimir reporte: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
        End Select
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        Procesa_grid()
    End Sub

    ''' <summary>
    ''' This handles DoubleClick as well, so a double click also highlights the current row.
    ''' </summary>
    Private Sub grdCiudades_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCiudades.DoubleClick, grdCiudades.Click
        If davCiudades.Count > 0 Then grdCiudades.Select(grdCiudades.CurrentRowIndex)
    End Sub

    Private Sub grdCiudades_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCiudades.DoubleClick
        ' With an empty view there is no current row for Asigna_campos to read, so nothing
        ' happens.
        If davCiudades.Count > 0 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    Private Sub Inactivar_campos()
        grdCiudades.Enabled = False
        tbaPrincipal.Buttons(1).Enabled = False
        tbaPrincipal.Buttons(3).Enabled = False
    End Sub

    Private Sub Procesa_grid()
        ' Unselects the rows while they exist: the grid keeps their numbers when its view shrinks.
        For intI As Integer = 0 To davCiudades.Count - 1
            grdCiudades.UnSelect(intI)
        Next
        ' The grid is unbound while the filter changes, then rebound to the refiltered view, and
        ' row 0 is selected whenever any row is left.
        grdCiudades.DataSource = Nothing
        Ejecuta_Proceso()
        grdCiudades.DataSource = davCiudades
        grdCiudades.Enabled = davCiudades.Count > 0
        If davCiudades.Count > 0 Then grdCiudades.Select(0)
    End Sub

    Private Sub Ejecuta_Proceso()
        ' The trailing * makes this a prefix match on aNom. When the box is empty the filter
        ' becomes "", which clears RowFilter and shows every row.
        strFilNombre = "(aNom LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        strFiltro = ""
        If txtNombre.Text <> "" Then strFiltro = strFilNombre
        davCiudades.RowFilter = strFiltro
    End Sub

    Private Sub Asigna_campos()
        ' CurrentRowIndex is read against the DataView, so it follows the filtered and sorted
        ' order, not the table's order.
        modClavePais = davCiudades.Item(grdCiudades.CurrentRowIndex)("aCve").ToString.Trim
    End Sub

    Private Sub Inicializar_filtros()
        txtNombre.Text = ""
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdCiudades, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    Private Sub Exhibe_mensaje()
        ' Codes 1 and 2 pick the message; any other value shows nothing.
        Select Case intMensaje
            Case 1
                MessageBox.Show("Campo sin información", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("No se permite doble click", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select

    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDDot.ConnectionString = modstrCnnBDDOT
            cnnBDDot.Open()
            ' This is the only query. All later filtering works on this in-memory copy.
            strCiudades = "SELECT * FROM vwPai "
            dapCiudades = New SqlClient.SqlDataAdapter(strCiudades, cnnBDDot)
            dasCiudades = New DataSet
            dapCiudades.Fill(dasCiudades, "tblCiu")
            If dasCiudades IsNot Nothing Then
                grdCiudades.DataSource = dasCiudades.Tables("tblCiu")
                davCiudades = dasCiudades.Tables("tblCiu").DefaultView
                ' AllowNew is off, so the grid offers no blank row for new entries.
                davCiudades.AllowNew = False
                grdCiudades.Enabled = davCiudades.Count > 0
                If davCiudades.Count > 0 Then grdCiudades.Select(0)
            End If
        Catch excError As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' This cleanup also runs after a failure. The grid keeps using the table that was
            ' already filled.
            dapCiudades.Dispose()
            dasCiudades.Dispose()
            cnnBDDot.Close()
            cnnBDDot.Dispose()
        End Try
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        ' Blank or whitespace-only input returns the bare word NULL, without quotes. Otherwise
        ' single quotes are doubled and the trimmed value is quoted, so O'Hara becomes 'O''Hara'.
        ' Ejecuta_Proceso always appends *, so it never gets NULL back.
        If strValor.Trim = "" Then PreparaStr = "NULL" : Exit Function
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

End Class
