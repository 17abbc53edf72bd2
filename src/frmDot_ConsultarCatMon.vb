Public Class frmDot_ConsultarCatMon
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo

    Dim cnnBDCnt As New System.Data.SqlClient.SqlConnection
    Dim dapConc As New System.Data.SqlClient.SqlDataAdapter
    Dim dasConc As New DataSet
    Dim cmdConc As New System.Data.SqlClient.SqlCommand
    Dim strConc As String
    Dim davConc As New DataView
    Dim datConc As New DataTable
    Dim claRegSeg As New claseRegistraSeguridad

    Dim strFiltro As String
    Dim strFilNombre As String

    Dim strSta As String
    Dim intI As Integer

    Private Sub frmCnt_ConsultaConc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Inicializa la libreria
        claExhibeLogo.clase_ExhibeLogo()

        'Exhibe el logo en el formulario
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        'Inicializa la clave de cliente y descripción del mismo
        modClaveConc = ""
        mDes = ""

        'Inicializa los filtros
        Inicializar_filtros()

        'Exhibe el grid
        Exhibe_grid()

        'Carga los tooltips
        Tool_tips()

        'Inicializa el campo de ordenamiento
        modStrSort = ""

        'Fija el foco en el campo de texto
        txtNombre.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            ' Clearing txtNombre raises TextChanged only if it had text, so Procesa_grid is also
            ' called directly to refresh in every case.
            Case 2              'Opcion=Exhibe Todo
                'Cursor espera
                Cursor.Current = Cursors.WaitCursor

                'Inicializa los filtros
                Inicializar_filtros()

                'Llena el grid
                Procesa_grid()

                'Cursor normal
                Cursor.Current = Cursors.Default

            Case 4              'Opcion=Insertar
                Try
                    'Envia los parámetros
                    Asigna_campos()

                    'Cierra el formulario
                    Me.Close()
                Catch ex As Exception
                End Try

            Case 6              'Opcion=Imprimir
                'Cursor espera
                Cursor.Current = Cursors.WaitCursor

                Try
                    modRep = 5
                    mRep = 2
                    ' The report receives the filtered view, so the printout lists only the rows
                    ' currently shown.
                    modDataView = davConc
                    Dim frmImpRep As New frmDot_ImpReportes
                    frmImpRep.ShowDialog()

                    strTipo = "R"
                    strActividad = "Reporte: Catálogo de monedas SAT."

                    Registra_seguridad()

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

                'Cursor normal
                Cursor.Current = Cursors.Default
        End Select
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        'Llena el grid
        Procesa_grid()
    End Sub

    ''' <summary>
    ''' Also handling CurrentCellChanged highlights the whole row when moving with the keyboard.
    ''' </summary>
    Private Sub grdConc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdConc.Click, grdConc.CurrentCellChanged
        'Selecciona el row del grid
        If davConc.Count > 0 Then grdConc.Select(grdConc.CurrentRowIndex)
    End Sub

    Private Sub grdConc_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdConc.DoubleClick
        If davConc.Count > 0 Then
            'Envia la clave del registro
            Asigna_campos()

            'Cierra el formulario
            Me.Close()
        End If
    End Sub

    Private Sub Procesa_grid()
        ' Unselects the rows while they exist: the grid keeps their numbers when its view shrinks.
        For intI = 0 To davConc.Count - 1
            grdConc.UnSelect(intI)
        Next
        'Ejecuta el filtro
        grdConc.DataSource = Nothing
        Ejecuta_Filtro()

        'Exhibe el grid
        grdConc.DataSource = davConc
        grdConc.Enabled = davConc.Count > 0

        'Exhibe el numero de registros
        lblReg.Text = davConc.Count.ToString

        'Seleciona el row 0
        If davConc.Count > 0 Then grdConc.Select(0)
    End Sub

    Private Sub Ejecuta_Filtro()
        ' The trailing * makes it a prefix match, and PreparaStr doubles apostrophes so a quote
        ' typed by the user stays inside the literal, e.g. d'o gives (aDes LIKE 'd''o*').
        strFilNombre = "(aDes LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"

        'Limpia string
        strFiltro = ""

        ' With an empty box the RowFilter is cleared and every row is shown.
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If

        'Filtra la vista con los datos del filtro
        davConc.RowFilter = strFiltro

        'Asigna el filtro del grid
        modStrFiltro = strFiltro
    End Sub

    Private Sub Inactivar_campos()
        grdConc.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    Private Sub Asigna_campos()
        ' CurrentRowIndex indexes the DataView in its current sort and filter order; at -1 this
        ' throws, and Insertar's empty Catch then leaves the form open.
        modClaveConc = davConc(grdConc.CurrentRowIndex).Item("aCve").ToString.Trim()
        modDes = davConc(grdConc.CurrentRowIndex).Item("aDes").ToString.Trim()
        modClaveCat = modClaveConc
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdConc, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt

            cnnBDCnt.Open()
            strConc = "SELECT * " & _
                       "FROM vwCatMon"

            dapConc.SelectCommand = New System.Data.SqlClient.SqlCommand(strConc, cnnBDCnt)

            dasConc = New DataSet()

            ' The table name "grdConc" must match DataGridTableStyle1.MappingName, or the grid
            ' ignores the Clave/Descripcion column styles.
            dapConc.Fill(dasConc, "grdConc")

            datConc = dasConc.Tables("grdConc")

            If Not dasConc Is Nothing Then
                davConc = New DataView
                ' The catalog is read once; every later search and the printout filter this
                ' in-memory view, not the database.
                davConc = dasConc.Tables("grdConc").DefaultView
                davConc.AllowNew = False
                grdConc.DataSource = davConc
                grdConc.Enabled = davConc.Count > 0

                'Seleciona el row 0
                If davConc.Count > 0 Then
                    grdConc.CurrentRowIndex = 0
                    grdConc.Select(0)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapConc.Dispose()
            dasConc.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try

        lblReg.Text = davConc.Count.ToString
    End Sub

    Private Sub Inicializar_filtros()
        txtNombre.Text = ""
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            'Regresa el apostrofe simple
            strValor = Replace(strValor, "'", "''")

            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function
End Class
