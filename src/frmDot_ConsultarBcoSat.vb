' Lets the user look up and pick a record from the SAT bank view vwChpSatBan. Load reads every row
' once into a DataSet and binds its default view to the grid. After that, typing in txtNombre only
' re-filters that view in memory. A double-click or the Insert button copies the chosen row's aCve
' into mCveSat and closes the form, and the Print button passes the same filtered view to the
' report form.
Imports System.Data.SqlClient

Public Class frmDot_ConsultarBcoSat

    Dim claExhibeLogo As New claseExhibeLogo

    'Variables de acceso a datos
    Dim cnnBDCnt As New SqlConnection
    Dim dapGpo As New SqlDataAdapter
    Dim dasGpo As New DataSet
    Dim cmdGpo As New SqlCommand
    Dim strGpo As String
    Dim davGpo As New DataView
    Dim datGpo As New DataTable

    Dim dapPue As New SqlDataAdapter
    Dim cmdPue As New SqlCommand
    Dim darPue As SqlDataReader
    Dim dasPue As New DataSet
    Dim strPue As String
    Dim dr1, dr2 As DataRow

    'Para seguridad
    Dim claRegSeg As New claseRegistraSeguridad

    Dim strFiltro, strFilNombre As String
    Dim strBas, strCve, strPer As String
    Dim intI As Integer

    Private Sub frmCnt_ConsultaGpo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Colocado en Load y no en InitializeComponent
        Call claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        Inicializar_filtros()
        Exhibe_grid()
        Tool_tips()

        ' mCveSat is cleared here, so after the form closes it holds a key only if a row was
        ' chosen.
        modStrSort = ""
        mCveSat = ""

        ' Only the Insert button is disabled; double-clicking a row still fills mCveSat.
        If modStaRep = 1 Then 'Opción desabilitada
            tbaPrincipal.Buttons(4).Enabled = False
        End If

        txtNombre.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                Inicializar_filtros()
                Procesa_grid()
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Case 4 'Insertar
                ' If Asigna_campos throws, for example when no row is current, the error is
                ' swallowed and Me.Close is skipped, so the form stays open.
                Try
                    Asigna_campos()
                    Me.Close()
                Catch exc As Exception
                End Try
            Case 6 'Imprimir
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                Try
                    modRep = 60
                    ' The report receives the live view, so it prints only the rows the current
                    ' name filter leaves visible.
                    modDataView = davGpo
                    Dim vntImpRep As New frmDot_ImpReportes
                    vntImpRep.ShowDialog()

                    'seguridad
                    strTipo = "R"
                    strActividad = "Reporte: Catálogo de Bancos SAT."
                    Registra_seguridad()
                Catch exc As Exception
                    MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Select
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        Procesa_grid()
    End Sub

    Private Sub grdGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGpo.Click, grdGpo.CurrentCellChanged
        ' The view's Count is 0 when it has no rows (Mono gives CurrentRowIndex 0, not -1).
        If davGpo.Count > 0 Then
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
        For intI = 0 To davGpo.Count - 1
            Me.grdGpo.UnSelect(intI)
        Next
        Me.grdGpo.DataSource = Nothing
        ' The DataSource is detached while RowFilter changes and is then rebound, so the grid
        ' redraws from the filtered view.
        Ejecuta_Proceso()
        Me.grdGpo.DataSource = Me.davGpo
        Me.grdGpo.Enabled = davGpo.Count > 0
        If davGpo.Count > 0 Then
            Me.grdGpo.CurrentRowIndex = 0
            Me.grdGpo.Select(0)
        End If
        lblReg.Text = davGpo.Count.ToString 'número de puestos 
    End Sub

    Private Sub Ejecuta_Proceso()
        ' For text that EscapaLike leaves unchanged, "BAN" gives (aNom LIKE 'BAN*'), a prefix
        ' match. The trailing * means PreparaStr never receives an empty value here.
        strFilNombre = "(" & "aNom" & " LIKE " & PreparaStr(EscapaLike(txtNombre.Text) + "*") & ")"
        strFiltro = ""

        ' Empty text leaves strFiltro empty, which clears RowFilter and shows every row.
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If

        davGpo.RowFilter = strFiltro
        ' The filter is also stored in modStrFiltro, next to the modDataView that is set for
        ' printing.
        modStrFiltro = strFiltro
    End Sub

    Private Sub Inactivar_campos()
        'Inactiva campos
        Me.grdGpo.Enabled = False

        Me.tbaPrincipal.Buttons(2).Enabled = False
        Me.tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    Private Sub Asigna_campos()
        ' CurrentRowIndex counts rows of the bound view, so it indexes davGpo in its filtered and
        ' sorted order, not the underlying table.
        mCveSat = davGpo.Item(grdGpo.CurrentRowIndex()).Item("aCve").ToString.Trim
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdGpo, "Doble click en registro para insertar" + Chr(13) + "Click en columna para ordenar")
    End Sub

    Private Sub Exhibe_grid()
        Try

            'Adapter
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            strGpo = "SELECT * FROM vwChpSatBan "
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDCnt)

            'Dataset
            dasGpo = New DataSet
            ' All rows are loaded in one query. Filtering later never goes back to the database.
            dapGpo.Fill(dasGpo, "grdGpo")
            datGpo = dasGpo.Tables("grdGpo")

            'Dataview
            If dasGpo IsNot Nothing Then
                davGpo = New DataView
                davGpo = dasGpo.Tables("grdGpo").DefaultView
                davGpo.AllowNew = False
                Me.grdGpo.DataSource = Me.davGpo
                Me.grdGpo.Enabled = davGpo.Count > 0
                If davGpo.Count > 0 Then
                    Me.grdGpo.CurrentRowIndex = 0
                    Me.grdGpo.Select(0)
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The adapter, DataSet and connection are released after the fill, but davGpo keeps
            ' referencing the filled table.
            dapGpo.Dispose()
            dasGpo.Dispose()

            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
        ' If loading failed, this shows the count of whatever view davGpo held before.
        lblReg.Text = davGpo.Count.ToString 'número de puestos 
    End Sub

    Private Sub Inicializar_filtros()
        txtNombre.Text = ""
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        ' A value that is blank after trimming becomes the literal NULL with no quotes.
        If strValor.Trim = "" Then Return "NULL"

        ' Single quotes are doubled so the value stays one string literal in the filter
        ' expression, for example O'B becomes 'O''B'.
        strValor = Replace(strValor, "'", "''")
        Return ("'" & strValor.Trim & "'")
    End Function

End Class
