''' <summary>
''' Loads every row of vwCatCec once, when the form loads, into a DataView that feeds the grid, then
''' narrows that view in memory as the user types a name prefix. A double click, or toolbar button
''' 4, copies the current row's aCve and aNom into modClaveCec and modNomCec and closes the form.
''' Toolbar button 2 clears the name filter and rebinds the grid. Button 6 passes the current
''' filtered view to the report form and then records the report through Registra_seguridad.
''' </summary>
Public Class frmDot_ConsultaCec
    Inherits System.Windows.Forms.Form
    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDCnt As New SqlClient.SqlConnection
    Dim dapCec As New SqlClient.SqlDataAdapter
    Dim dasCec As New DataSet
    Dim cmdCec As New SqlClient.SqlCommand
    Dim strCec As String
    Dim davCec As New DataView
    Dim datCec As New DataTable
    Dim claRegSeg As New claseRegistraSeguridad
    Dim strFiltro As String
    Dim strFilNombre As String

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

#End Region

    Private Sub frmCnt_ConsultaCec_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Cleared here so it stays empty unless a row is picked before the form closes.
        modClaveCec = ""

        Inicializar_filtros()
        ' Exhibe_grid is the only database read, so every later filter works on the rows loaded
        ' here.
        Exhibe_grid()

        Tool_tips()
        modStrSort = ""
        Me.txtNombre.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 ' Exhibe todo
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                Inicializar_filtros()
                Procesa_grid()
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Case 4 ' Insertar
                Try
                    ' If Asigna_campos throws, for example when there is no current row, Close is
                    ' skipped and the form stays open.
                    Asigna_campos()
                    Me.Close()
                Catch ex As Exception
                End Try
            Case 6 ' Imprimir
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                Try
                    mRep = 1
                    modRep = 2 ' Reportes generales
                    ' The report receives the view with its current RowFilter, so it covers only
                    ' the rows the grid shows.
                    modDataView = davCec
                    Dim fImpRep As New frmDot_ImpReportes
                    fImpRep.ShowDialog()
                    ' Registrar seguridad
                    strTipo = "R"
                    ' strTipo and strActividad are set just before Registra_seguridad, so the
                    ' entry is logged with type R and this description.
                    strActividad = "Reporte: Centros de costo."
                    Registra_seguridad()
                Catch ex As Exception
                    MessageBox.Show("Error al imprimir reporte: " & Err.Number & " " & Err.Description, _
                    "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Select
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        Procesa_grid()
    End Sub

    ''' <summary>
    ''' Because CurrentCellChanged is handled too, the whole-row highlight follows the current cell,
    ''' including moves made with the keyboard.
    ''' </summary>
    Private Sub grdCec_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCec.Click, grdCec.CurrentCellChanged
        If davCec.Count > 0 Then
            grdCec.Select(grdCec.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdCec_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCec.DoubleClick
        If davCec.Count > 0 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub

#Region " --- Cosas del Grid --- "
    Private Sub Procesa_grid()
        ' Unselects the rows while they exist: the grid keeps their numbers when its view shrinks.
        For intI As Integer = 0 To davCec.Count - 1
            grdCec.UnSelect(intI)
        Next
        ' The grid is unbound while RowFilter changes and rebound afterwards, so it reloads from
        ' the filtered view.
        grdCec.DataSource = Nothing
        Ejecuta_Proceso()
        grdCec.DataSource = davCec
        grdCec.Enabled = davCec.Count > 0
        lblReg.Text = davCec.Count.ToString
        If davCec.Count > 0 Then
            grdCec.Select(0)
        End If
    End Sub

    Private Sub Ejecuta_Proceso()
        ' Because the * is appended before PreparaStr, its argument is never blank and the NULL
        ' branch is not reached here.
        strFilNombre = "(aNom LIKE " & PreparaStr(EscapaLike(Me.txtNombre.Text) & "*") & ")"
        strFiltro = ""
        ' An empty box leaves RowFilter empty, which shows every row.
        If Me.txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If
        davCec.RowFilter = strFiltro
        modStrFiltro = strFiltro
    End Sub

    Private Sub Inactivar_campos()
        grdCec.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    Private Sub Asigna_campos()
        ' CurrentRowIndex indexes davCec, the view the grid is bound to, so a sorted or filtered
        ' grid still yields the row shown. The view must not be empty.
        modClaveCec = davCec(grdCec.CurrentRowIndex).Item("aCve").ToString.Trim
        modNomCec = davCec(grdCec.CurrentRowIndex).Item("aNom").ToString.Trim
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdCec, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCec = "SELECT * FROM vwCatCec "
            dapCec.SelectCommand = New SqlClient.SqlCommand(strCec, cnnBDCnt)
            dasCec = New DataSet
            dapCec.Fill(dasCec, "grdCec")
            datCec = dasCec.Tables("grdCec")
            If Not dasCec Is Nothing Then
                davCec = New DataView
                davCec = dasCec.Tables("grdCec").DefaultView
                ' With AllowNew off, the grid shows no blank row for adding records.
                davCec.AllowNew = False
                grdCec.DataSource = davCec
                grdCec.Enabled = davCec.Count > 0
                If davCec.Count > 0 Then
                    grdCec.Select(0)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, _
            "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The adapter, dataset and connection are released after this single load, and the
            ' grid keeps using davCec afterwards.
            dapCec.Dispose()
            dasCec.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
        ' This runs after the Try, so the count label is set even when loading failed.
        lblReg.Text = davCec.Count.ToString
    End Sub

#End Region

#Region " Cosas de Filtros "
    Private Sub Inicializar_filtros()
        ' If the box held text, clearing it raises TextChanged, which refilters through
        ' Procesa_grid.
        txtNombre.Text = ""
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        ' Blank or whitespace-only input yields the unquoted word NULL instead of a string
        ' literal.
        If strValor.Trim = "" Then
            Return "NULL"
        End If

        ' For example, O'Neil* becomes 'O''Neil*': single quotes are doubled for the filter
        ' expression, then the value is trimmed and wrapped in quotes.
        strValor = Replace(strValor, "'", "''")
        Return "'" + strValor.Trim + "'"
    End Function

#End Region

End Class
