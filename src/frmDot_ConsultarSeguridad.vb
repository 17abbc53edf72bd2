''' <summary>
''' Shows the security movement log from table DotSeguridad and lets the user narrow it by a
''' four-character user number, a movement type and a date range, with a count for each type. On
''' load, Inicializar_campos limits the date pickers to the table's earliest and latest dates,
''' Exhibe_grid reads every row once into datSeguridad and its view davSeguridad, and Procesa_grid
''' applies the first filter. Later every change of user, type or date calls Procesa_grid again,
''' which filters in memory without going back to the server. The fields strFiltro, strTipoMov and
''' strFecha are shared scratch state that Ejecuta_Proceso, Exhibe_Totales, Exhibe_Total and
''' Asigna_Filtro rewrite in a fixed order during each refresh. The report button passes the
''' filtered view to a print form through module variables and logs that a report was run.
''' </summary>
Public Class frmDot_ConsultarSeguridad
    Inherits System.Windows.Forms.Form
    Private claExhibeLogo As New claseExhibeLogo
    ' Declaración de variables para procedimiento Exhibe_grid
    Private cnnBDDot As New SqlClient.SqlConnection
    Private dapSeguridad As New SqlClient.SqlDataAdapter
    Private dasSeguridad As New DataSet
    Private cmdSeguridad As New SqlClient.SqlCommand
    Private strSeguridad As String
    ''' <summary>
    ''' The view the grid binds to. Exhibe_grid replaces it with the loaded table's DefaultView, so
    ''' its RowFilter decides which rows the grid and the printed report show.
    ''' </summary>
    Private davSeguridad As New DataView
    ''' <summary>
    ''' Holds every loaded row. The counts come from Compute on this table with their own filter
    ''' strings, so they do not depend on the view's RowFilter.
    ''' </summary>
    Private datSeguridad As New DataTable
    ' Declaración de variables para procedimiento Inicializar_campos
    Private cnnBDDotFec As New SqlClient.SqlConnection
    Private cmdOpe As New SqlClient.SqlCommand
    Private strOpe As String
    ''' <summary>
    ''' The earliest and latest log dates. Each falls back to Today when its query fails, for
    ''' example when an empty table returns DBNull and CDate throws.
    ''' </summary>
    Private datFecha1, datFecha2 As Date
    ' Declaración de variables para procedimiento Ejecuta_Proceso
    Private strTotal As String
    Private strSelect As String
    Private strUsuarioTem As String
    Private strFiltro As String
    Private strTipoMov As String
    Private strFecha As String
    Private strFecha1 As String
    Private strFecha2 As String
    Private intMensaje As Integer
    Private intI As Integer
    Private intRenglon As Integer = -1
    Private intCol As Integer = -1
    Private intColAnt As Integer = -1
    Private strColSort As String
    Private dblReg As Double
    Private dblEnt As Double
    Private dblSal As Double
    Private dblAlt As Double
    Private dblBaj As Double
    Private dblMod As Double
    Private dblRep As Double
    Private dblPro As Double
    ' Form de impresiones
    Private frmImpSeguridad As New frmDot_ImpReportes
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region
    Private Sub frmDot_ConsultaSeguridad_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        sbaPrincipal.Panels(0).Text = modClaveLicencia
        sbaPrincipal.Panels(1).Text = modNombreEmpresa
        sbaPrincipal.Panels(2).Text = modClaveUsuarioAcceso
        sbaPrincipal.Panels(3).Text = modNombreUsuarioAcceso
        sbaPrincipal.Panels(4).Text = modSvrSql
        sbaPrincipal.Panels(5).Text = mLicPc
        ' These module values start empty for this form. Asigna_campos is what fills
        ' modClaveUsuario from a grid row.
        modClaveUsuario = ""
        modStrFiltro = ""
        Tool_tips()
        ' Resetting the fields fires the picker, combo and textbox handlers before any rows are
        ' loaded. While datSeguridad is empty, the Rows.Count guards skip filtering and counting,
        ' so those early refreshes only blank the labels.
        Inicializar_campos()
        Exhibe_grid()
        ' Runs after the load so the first filter and counts use the full table.
        Procesa_grid()

    End Sub
    Private Sub grdSeguridad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSeguridad.Click, grdSeguridad.DoubleClick, grdSeguridad.CurrentCellChanged

        ' Selects the whole current row. The guard skips this when the filtered view is empty.
        If davSeguridad.Count > 0 Then grdSeguridad.Select(grdSeguridad.CurrentRowIndex)

    End Sub

    Private Sub mnuConsultarUsuarios_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConsultarUsuarios.Click
        Dim frmConsultar As New frmDot_ConsultarUsuarios
        frmConsultar.ShowDialog()
        ' Setting the text fires txtUsuario_TextChanged, which refreshes when the value has four
        ' characters or is empty. The explicit Procesa_grid call that follows refreshes again.
        txtUsuario.Text = modClave
        Procesa_grid()
    End Sub

    Private Sub mnuExhibeTodo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExhibeTodo.Click
        Inicializar_campos()
        Procesa_grid()
    End Sub
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        ' Only button positions 1, 3 and 5 act: user lookup, show everything, and print.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 1
                Cursor.Current = Cursors.WaitCursor
                Dim frmConsultar As New frmDot_ConsultarUsuarios
                frmConsultar.ShowDialog()
                txtUsuario.Text = modClave
                Procesa_grid()
                Cursor.Current = Cursors.Default
            Case 3
                Cursor.Current = Cursors.WaitCursor
                Inicializar_campos()
                Procesa_grid()
                Cursor.Current = Cursors.Default
            Case 5
                Cursor.Current = Cursors.WaitCursor
                ' The print form reads the currently filtered view and the report code from module
                ' variables, so they must be set before ShowDialog.
                modDataView = davSeguridad
                modRep = 90
                frmImpSeguridad.ShowDialog()
                ' After the print dialog closes, the run is logged with type R, the same letter
                ' the type filter uses for Reportes.
                strTipo = "R"
                strActividad = "Reporte: Movimientos de seguridad"
                Registra_seguridad()
                Cursor.Current = Cursors.Default
        End Select

    End Sub

    Private Sub txtUsuario_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUsuario.TextChanged

        ' Filters only at exactly four characters or when the box is cleared. Four spaces become
        ' empty: that reassignment re-enters this handler and refreshes, then the outer call
        ' refreshes again. Any other length keeps focus in the box.
        If Len(txtUsuario.Text) = 4 Then
            If txtUsuario.Text = "    " Then txtUsuario.Text = ""
            Procesa_grid()
        Else
            If txtUsuario.Text = "" Then
                Procesa_grid()
            End If
            txtUsuario.Focus()
        End If

    End Sub

    Private Sub CmbTipo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbTipo.SelectedIndexChanged

        Procesa_grid()

    End Sub

    Private Sub dtpFecha1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFecha1.ValueChanged

        Procesa_grid()

    End Sub

    Private Sub dtpFecha2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFecha2.ValueChanged

        Procesa_grid()

    End Sub
    Private Sub Asigna_campos()
        ' Indexes the filtered view, not the table, so CurrentRowIndex must be below
        ' davSeguridad.Count.
        strSeguridad = davSeguridad(grdSeguridad.CurrentRowIndex)("DotSeguridad_NumeroUsuario").ToString
        modClaveUsuario = strSeguridad
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String

        ' Turns text into a quoted filter literal. For example, " O'Neil " becomes 'O''Neil'. A
        ' blank value becomes the bare word NULL.
        If strValor.Trim = "" Then Return "NULL"
        strValor = Replace(strValor, "'", "''")
        Return ("'" & strValor.Trim & "'")

    End Function

    Private Sub Procesa_grid()

        ' Unselects the rows while they exist: the grid keeps their numbers when its view shrinks.
        For intI = 0 To davSeguridad.Count - 1
            grdSeguridad.UnSelect(intI)
        Next
        ' The grid is unbound while Ejecuta_Proceso rewrites the filter and rebound afterwards. It
        ' is enabled only when rows remain, and the first of them is selected.
        grdSeguridad.DataSource = Nothing
        Ejecuta_Proceso()
        grdSeguridad.DataSource = davSeguridad
        grdSeguridad.Enabled = davSeguridad.Count > 0
        If davSeguridad.Count > 0 Then grdSeguridad.Select(0)

    End Sub

    Private Sub Ejecuta_Proceso()

        ' Rutina para exhibir totales y armar filtro

        strFecha1 = Format(dtpFecha1.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFecha2.Value.Date, "yyyyMMdd")
        ' The range includes both picker days. Each bound is the date part of the picker value,
        ' written as a quoted short-date string in the current culture.
        strFecha = "(DotSeguridad_Fecha >= " & PreparaStr(dtpFecha1.Value.ToShortDateString) & " AND " & "DotSeguridad_Fecha <= " & PreparaStr(dtpFecha2.Value.ToShortDateString) & ")"
        ' Asigna tipo movimiento
        Asigna_strTipoMov()
        ' Combo index 0 means all types. For user 0012 with index 2, the filter is
        ' (DotSeguridad_NumeroUsuario = '0012') AND (DotSeguridad_Tipo = 'S') AND the date clause.
        If txtUsuario.Text = "" Then
            If CmbTipo.SelectedIndex = 0 Then
                strFiltro = strFecha
            Else
                strFiltro = "(DotSeguridad_Tipo = " & PreparaStr(strTipoMov) & ") AND " & strFecha
            End If
        Else
            If CmbTipo.SelectedIndex = 0 Then
                strFiltro = "(DotSeguridad_NumeroUsuario = " & PreparaStr(txtUsuario.Text) & ") AND " & strFecha
            Else
                strFiltro = "(DotSeguridad_NumeroUsuario = " & PreparaStr(txtUsuario.Text) & ") AND " & "(DotSeguridad_Tipo = " & PreparaStr(strTipoMov) & ") AND " & strFecha
            End If
        End If
        ' The view filter has to be set here, because the totals steps below overwrite strFiltro
        ' and strTipoMov.
        If datSeguridad.Rows.Count <> 0 Then davSeguridad.RowFilter = strFiltro
        Inicializa_Totales()
        Exhibe_Totales()
        ' The module range text, such as "Del 01/02/2020 al 05/02/2020", is kept for use outside
        ' this form.
        modFechas = "Del " & dtpFecha1.Value.ToShortDateString & " al " & dtpFecha2.Value.ToShortDateString

    End Sub

    Private Sub Exhibe_Totales()

        ' With all types, strTipoMov cycles through the seven letters so that each label gets its
        ' own count. The total then counts by user and date only. With one type, only that label
        ' is filled, and the total equals it.
        If CmbTipo.SelectedIndex = 0 Then
            strTipoMov = "E"
            Exhibe_Total()
            strTipoMov = "S"
            Exhibe_Total()
            strTipoMov = "A"
            Exhibe_Total()
            strTipoMov = "B"
            Exhibe_Total()
            strTipoMov = "M"
            Exhibe_Total()
            strTipoMov = "R"
            Exhibe_Total()
            strTipoMov = "P"
            Exhibe_Total()
            If txtUsuario.Text = "" Then
                strFiltro = strFecha
            Else
                strFiltro = "(DotSeguridad_NumeroUsuario = " & PreparaStr(txtUsuario.Text) & ") AND " & strFecha
            End If
            ' COUNT over DotSeguridad_Consecutivo counts the rows matching strFiltro in which that
            ' column is not null.
            If datSeguridad.Rows.Count <> 0 Then lblRegistros.Text = CType(datSeguridad.Compute("COUNT(DotSeguridad_Consecutivo)", strFiltro), String)
        Else
            Exhibe_Total()
            Asigna_Filtro()
            If datSeguridad.Rows.Count <> 0 Then lblRegistros.Text = CType(datSeguridad.Compute("COUNT(DotSeguridad_Consecutivo)", strFiltro), String)
        End If

    End Sub

    Private Sub Exhibe_Total()

        ' Each case first rebuilds strFiltro for the current letter. A letter outside the seven
        ' leaves every label unchanged.
        Select Case strTipoMov
            Case "E"
                Asigna_Filtro()
                If datSeguridad.Rows.Count <> 0 Then lblEntradas.Text = CType(datSeguridad.Compute("COUNT(DotSeguridad_Consecutivo)", strFiltro), String)
            Case "S"
                Asigna_Filtro()
                If datSeguridad.Rows.Count <> 0 Then lblSalidas.Text = CType(datSeguridad.Compute("COUNT(DotSeguridad_Consecutivo)", strFiltro), String)
            Case "A"
                Asigna_Filtro()
                If datSeguridad.Rows.Count <> 0 Then lblAltas.Text = CType(datSeguridad.Compute("COUNT(DotSeguridad_Consecutivo)", strFiltro), String)
            Case "B"
                Asigna_Filtro()
                If datSeguridad.Rows.Count <> 0 Then lblBajas.Text = CType(datSeguridad.Compute("COUNT(DotSeguridad_Consecutivo)", strFiltro), String)
            Case "M"
                Asigna_Filtro()
                If datSeguridad.Rows.Count <> 0 Then lblModificaciones.Text = CType(datSeguridad.Compute("COUNT(DotSeguridad_Consecutivo)", strFiltro), String)
            Case "R"
                Asigna_Filtro()
                If datSeguridad.Rows.Count <> 0 Then lblReportes.Text = CType(datSeguridad.Compute("COUNT(DotSeguridad_Consecutivo)", strFiltro), String)
            Case "P"
                Asigna_Filtro()
                If datSeguridad.Rows.Count <> 0 Then lblProcesos.Text = CType(datSeguridad.Compute("COUNT(DotSeguridad_Consecutivo)", strFiltro), String)
        End Select

    End Sub

    Private Sub Asigna_Filtro()

        If txtUsuario.Text = "" Then
            ' Depends on strFecha, which Ejecuta_Proceso sets earlier in the same refresh.
            strFiltro = "DotSeguridad_Tipo = " & PreparaStr(strTipoMov) & " AND " & strFecha
        Else
            strFiltro = "(DotSeguridad_NumeroUsuario = " & PreparaStr(txtUsuario.Text) & ") AND " & "(DotSeguridad_Tipo = " & PreparaStr(strTipoMov) & ") AND " & strFecha
        End If

    End Sub

    Private Sub Exhibe_TotalTipo()

        ' Unlike Exhibe_Total, this reads the view's row count, which already reflects the current
        ' RowFilter.
        Select Case strTipoMov
            Case "E"
                lblEntradas.Text = davSeguridad.Count.ToString
            Case "S"
                lblSalidas.Text = davSeguridad.Count.ToString
            Case "A"
                lblAltas.Text = davSeguridad.Count.ToString
            Case "B"
                lblBajas.Text = davSeguridad.Count.ToString
            Case "M"
                lblModificaciones.Text = davSeguridad.Count.ToString
            Case "R"
                lblReportes.Text = davSeguridad.Count.ToString
            Case "P"
                lblProcesos.Text = davSeguridad.Count.ToString
        End Select

    End Sub

    Private Sub Asigna_strTipoMov()

        ' The combo items must stay in the order E, S, A, B, M, R, P after the "all" entry at
        ' index 0. Index 0 and any other value give an empty letter.
        Select Case CmbTipo.SelectedIndex
            Case 1
                strTipoMov = "E"
            Case 2
                strTipoMov = "S"
            Case 3
                strTipoMov = "A"
            Case 4
                strTipoMov = "B"
            Case 5
                strTipoMov = "M"
            Case 6
                strTipoMov = "R"
            Case 7
                strTipoMov = "P"
            Case Else
                strTipoMov = ""
        End Select

    End Sub
    Private Sub Inicializa_Totales()

        ' The labels stay blank whenever the table has no rows, because the Compute calls are then
        ' skipped.
        lblEntradas.Text = ""
        lblSalidas.Text = ""
        lblAltas.Text = ""
        lblBajas.Text = ""
        lblModificaciones.Text = ""
        lblReportes.Text = ""
        lblProcesos.Text = ""
        lblRegistros.Text = ""

    End Sub

    Private Sub Tool_tips()

        ' Chr(13) breaks each tooltip into lines.
        ToolTip1.SetToolTip(grdSeguridad, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
        ToolTip2.SetToolTip(CmbTipo, "Tipo de registro: E=Entradas" & Chr(13) & _
                            "                           S=Salidas" & Chr(13) _
                            & "                           A=Altas" & Chr(13) _
                            & "                           B=Bajas" & Chr(13) _
                            & "                           M=Modificaciones" & Chr(13) _
                            & "                           R=Reportes" & Chr(13) _
                            & "                           P=Procesos automáticos")
        ToolTip1.SetToolTip(txtUsuario, "Click en boton secundario," & Chr(13) & "para consultar usuarios")

    End Sub

    Private Sub Exhibe_mensaje()

        ' Any value other than 1, 2 or 3 shows no message.
        Select Case intMensaje
            Case 1
                MessageBox.Show("Campo sin información", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Case 2
                MessageBox.Show("No se permite doble click", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Case 3
                MessageBox.Show("No se encontró ningún registro", "Aviso!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select

    End Sub

    Private Sub Exhibe_grid()

        Try

            cnnBDDot.ConnectionString = modstrCnnBDDOT
            cnnBDDot.Open()
            ' se crea el objeto dataadapter 
            strSeguridad = "SELECT * FROM DotSeguridad "
            ' Reads the whole table in one query. All later filtering happens in memory on this
            ' copy.
            dapSeguridad.SelectCommand = New SqlClient.SqlCommand(strSeguridad, cnnBDDot)
            dasSeguridad = New DataSet
            ' se crea la tabla para el objeto dataadapter 
            dapSeguridad.Fill(dasSeguridad, "tblGrid")
            ' se carga el datatable con todos los registros
            datSeguridad = dasSeguridad.Tables("tblGrid")
            ' Se despliega Grid
            If Not dasSeguridad Is Nothing Then
                davSeguridad = New DataView
                ' The DefaultView is tied to datSeguridad. Because of that, the RowFilter and the
                ' Compute calls act on the same rows.
                davSeguridad = dasSeguridad.Tables("tblGrid").DefaultView
                ' Stops the grid from offering a blank row for new entries.
                davSeguridad.AllowNew = False
                grdSeguridad.DataSource = davSeguridad
                If davSeguridad.Count > 0 Then grdSeguridad.Select(0)
            End If

        Catch excError As Exception
            ' Err.Number and Err.Description are the Visual Basic error details for the exception
            ' just caught.
            MessageBox.Show("Error al exhibir grid:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The adapter, dataset and connection are released whether or not the load succeeded.
            ' The loaded rows stay reachable through datSeguridad and davSeguridad.
            dapSeguridad.Dispose()
            dasSeguridad.Dispose()
            cnnBDDot.Close()
            cnnBDDot.Dispose()
        End Try

    End Sub

    Private Sub Inicializar_campos()

        txtUsuario.Text = ""
        ' Each assignment can fire its change handler, so a single call may refresh the grid
        ' several times.
        CmbTipo.SelectedIndex = 0
        Limite_Fechas()

    End Sub

    Private Sub Limite_Fechas()

        Try
            cnnBDDotFec.ConnectionString = modstrCnnBDDOT
            cnnBDDotFec.Open()
            ' MIN and MAX come from the server over the whole table, regardless of any filter.
            strOpe = "SELECT MIN(DotSeguridad_Fecha) FROM DotSeguridad"
            cmdOpe = New SqlClient.SqlCommand(strOpe, cnnBDDotFec)
            Try
                datFecha1 = CDate(cmdOpe.ExecuteScalar)
            Catch excError As Exception
                datFecha1 = Today
            End Try
            strOpe = "SELECT MAX(DotSeguridad_Fecha) FROM DotSeguridad"
            cmdOpe = New SqlClient.SqlCommand(strOpe, cnnBDDotFec)
            Try
                datFecha2 = CDate(cmdOpe.ExecuteScalar)
            Catch excError As Exception
                datFecha2 = Today
            End Try
            ' Changing a picker's limits can move its value into range and fire ValueChanged,
            ' which refreshes the grid. If the new minimum lies above the current maximum, the
            ' setter throws, and the empty outer Catch leaves the pickers partly updated.
            dtpFecha1.MinDate = datFecha1
            dtpFecha1.MaxDate = datFecha2
            dtpFecha2.MinDate = datFecha1
            dtpFecha2.MaxDate = datFecha2
            ' Places the pickers at the outer limits so that "show everything" covers the whole
            ' log.
            dtpFecha1.Text = datFecha1.ToShortDateString
            dtpFecha2.Text = datFecha2.ToShortDateString

        Catch excError As Exception

        Finally
            ' The command and connection are released even when opening or querying fails.
            cmdOpe.Dispose()
            cnnBDDotFec.Close()
            cnnBDDotFec.Dispose()

        End Try

    End Sub

End Class
