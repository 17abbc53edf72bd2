''' <summary>
''' Shows the zones returned by the view vwZon in a grid and lets the user pick one, narrowing the
''' rows by a description prefix as they type. Exhibe_grid loads the rows once into davGpo. Each
''' edit of txtNombre reruns Procesa_grid, which rebuilds the DataView row filter in
''' Ejecuta_Proceso. Picking a row, by double click or the Insert button, copies its aCve into
''' modClaveZon and closes the form. The Print button passes the current filtered view to
''' frmDot_ImpReportes through modDataView and modRep.
''' </summary>
Public Class frmDot_ConsultarZonas

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

    Private claExhibeLogo As New claseExhibeLogo
    Private cnnBDOpe As New SqlClient.SqlConnection
    Private dapGpo As New SqlClient.SqlDataAdapter
    Private dasGpo As New DataSet
    Private cmdGpo As New SqlClient.SqlCommand
    Private strGpo As String
    Private davGpo As New DataView
    Private datGpo As New DataTable
    Private claRegSeg As New claseRegistraSeguridad
    Dim strFiltro As String
    Dim strFilNombre As String

    Private Sub frmCnt_ConsultaGpo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Cleared first so that closing without a pick leaves modClaveZon empty; modStrSort is
        ' likewise reset for this form.
        modClaveZon = ""
        ' Setting the text raises TextChanged, so Procesa_grid runs here on the still-empty
        ' initial view before Exhibe_grid loads data.
        Inicializar_filtros()
        Exhibe_grid()
        Tool_tips()
        modStrSort = ""
        txtNombre.Focus()
        If modStaRep = 1 Then
            ' When modStaRep is 1, picking is only possible by double click.
            tbaPrincipal.Buttons.Item(4).Enabled = False
        End If
    End Sub


    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Exhibe todo
                Windows.Forms.Cursor.Current = Cursors.WaitCursor
                ' Clearing the box already refilters through TextChanged when it held text;
                ' Procesa_grid then runs once more for the case where it was already empty.
                Inicializar_filtros()
                Procesa_grid()

                Windows.Forms.Cursor.Current = Cursors.Default
            Case 4 'Insertar
                Try
                    ' If no row exists, Asigna_campos throws, Close is skipped and the form stays
                    ' open.
                    Asigna_campos()
                    Me.Close()
                Catch ex As Exception
                End Try
            Case 6 'Imprimir
                Windows.Forms.Cursor.Current = Cursors.WaitCursor
                Try
                    modRep = 51
                    modDataView = davGpo
                    Dim f As New frmDot_ImpReportes
                    ' The report form reads the view after any sorting or filtering the user
                    ' applied, since davGpo itself is passed.
                    f.ShowDialog()

                    strTipo = "R"
                    strActividad = "Reporte: Zonas."
                    ' Logged only after the report dialog returns without an exception.
                    Registra_seguridad()

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                Windows.Forms.Cursor.Current = Cursors.Default
        End Select
    End Sub
    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        Procesa_grid()
    End Sub
    Private Sub grdGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGpo.CurrentCellChanged, grdGpo.Click
        If davGpo.Count > 0 Then
            ' Highlights the whole current row, on both clicks and keyboard moves.
            grdGpo.Select(grdGpo.CurrentRowIndex)
        End If
    End Sub
    Private Sub grdGpo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGpo.DoubleClick
        If davGpo.Count > 0 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub
    Private Sub Procesa_grid()
        ' Unselects the rows while they exist: the grid keeps their numbers when its view shrinks.
        For intI As Integer = 0 To davGpo.Count - 1
            grdGpo.UnSelect(intI)
        Next
        ' Detaching the view while its filter changes, then reattaching, makes the grid rebind to
        ' the new row count.
        grdGpo.DataSource = Nothing
        Ejecuta_Proceso()
        grdGpo.DataSource = davGpo
        grdGpo.Enabled = davGpo.Count > 0
        If davGpo.Count > 0 Then
            grdGpo.Select(0)
        End If
    End Sub
    Private Sub Ejecuta_Proceso()
        ' The text becomes a prefix pattern: "*" is appended before quoting, so PreparaStr never
        ' returns NULL here.
        strFilNombre = "(aDes LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        strFiltro = ""
        ' An empty box gives an empty filter, which shows every row.
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If
        davGpo.RowFilter = strFiltro
        modStrFiltro = strFiltro 'Filtro para el datagrid (vista)
    End Sub
    Private Sub Inactivar_campos()
        grdGpo.Enabled = False
        tbaPrincipal.Buttons.Item(2).Enabled = False
        tbaPrincipal.Buttons.Item(4).Enabled = False

    End Sub
    Private Sub Asigna_campos()
        ' CurrentRowIndex counts rows of the filtered, sorted view, so it indexes davGpo, not the
        ' table.
        modClaveZon = davGpo.Item(grdGpo.CurrentRowIndex)("aCve").ToString.Trim
    End Sub
    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdGpo, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    Private Sub Exhibe_grid()
        Try
            'Abre la conexion 
            cnnBDOpe.ConnectionString = modstrCnnBDOpe
            cnnBDOpe.Open()

            'Crea el DataAdapter
            strGpo = "SELECT * FROM vwZon "
            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDOpe)

            'Crea el Dataset
            dasGpo = New DataSet
            dapGpo.Fill(dasGpo, "grdGpo")

            datGpo = dasGpo.Tables("grdGpo")
            If Not dasGpo Is Nothing Then
                davGpo = New DataView
                ' The table's default view is used, so filters and sorts apply to the loaded rows
                ' without requerying.
                davGpo = dasGpo.Tables("grdGpo").DefaultView
                davGpo.AllowNew = False
                grdGpo.DataSource = davGpo
                grdGpo.Enabled = davGpo.Count > 0
                If davGpo.Count > 0 Then
                    grdGpo.Select(0)
                End If
            End If
        Catch err As Exception
            MessageBox.Show(err.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapGpo.Dispose()
            dasGpo.Dispose()
            ' The connection is open only for the Fill; later filtering works on the in-memory
            ' rows.
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    Private Sub Inicializar_filtros()
        txtNombre.Text = ""
    End Sub
    Private Function PreparaStr(ByVal strValor As String) As String
        ' Blank or whitespace-only input becomes the bare word NULL rather than a quoted string.
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            ' Apostrophes are doubled before quoting, so "O'Ha*" returns 'O''Ha*'; trimming
            ' happens after, inside the quotes.
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function

End Class
