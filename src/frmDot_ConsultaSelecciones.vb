''' <summary>
''' Lists the rows of one of three database views, chosen by modAc, lets the user narrow them by a
''' prefix of aDes typed in txtNombre, and hands the chosen row's trimmed aCve back through
''' modClaveSel. The view is read once at load into a DataView; later filtering only changes that
''' view's RowFilter, so no further queries run. Toolbar button 4 or a double-click stores the key
''' and closes the form, button 6 passes the current view to the report form and logs the action,
''' and button 2 clears the filter.
''' </summary>
Public Class frmDot_ConsultaSelecciones
#Region "Declaración de variables"
    Private claExhibeLogo As New claseExhibeLogo

    Private cnnBDOpe As New SqlClient.SqlConnection
    Private dapSel As New SqlClient.SqlDataAdapter

    Private dasSel As New DataSet
    Private cmdSel As New SqlClient.SqlCommand
    Private strSel As String
    Private davSel As New DataView
    Private datSel As New DataTable

    Private strFiltro As String
    Private strFilNombre As String
#End Region

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmPru_ConsultaSelecciones_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call claExhibeLogo.clase_ExhibeLogo()

        PicLogo.Image = claExhibeLogo.clase_imgLogo

        ' Cleared first so that closing the form without choosing leaves no key from an earlier
        ' use, since only Asigna_campos sets it.
        modClaveSel = ""

        Call Inicializar_filtros()
        Call Exhibe_grid()
        Call Tool_tips()

        modStrSort = ""
        txtNombre.Focus()

        ' When modStaRep is 1, toolbar button 4 is disabled, but a double-click on the grid can
        ' still choose a row.
        If modStaRep = 1 Then
            tbaPrincipal.Buttons(4).Enabled = False
        End If

        Select Case modAc
            Case 0 : Me.Text = "Sistema de Compras  -  Consultar Selecciones"
            Case 1 : Me.Text = "Sistema de Compras  -  Consultar Grupos para Póliza de Ingresos"
            Case 2 : Me.Text = "Sistema de Compras  -  Consultar Grupos para Póliza de Compras"
        End Select
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                Cursor.Current = Cursors.WaitCursor
                ' Clearing the text also raises TextChanged, which runs Procesa_grid; the explicit
                ' call reapplies the now empty filter in any case.
                Call Inicializar_filtros()
                Call Procesa_grid()
                Cursor.Current = Cursors.Default
            Case 4
                ' Any failure while reading the key, for example with no row in the view, is
                ' swallowed and the form stays open.
                Try
                    Call Asigna_campos()
                    Me.Close()
                Catch ex As Exception
                End Try
            Case 6
                Cursor.Current = Cursors.WaitCursor
                Try
                    Select Case modAc
                        Case 0
                            mRep = 0
                            modRep = 2
                        Case 1
                            modRep = 59
                        Case 2
                            modRep = 60
                    End Select
                    ' The view carries its current RowFilter and sort, so the report form receives
                    ' only the rows the user can see.
                    modDataView = davSel
                    Dim frmImpRep As New frmDot_ImpReportes
                    frmImpRep.ShowDialog()

                    'Registra seguridad:
                    strTipo = "R"
                    ' For example, modAc 1 gives "Reporte: Selecciones 1." in the log.
                    strActividad = "Reporte: Selecciones " & modAc.ToString & "."
                    Call Registra_seguridad()
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                Cursor.Current = Cursors.Default
        End Select
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged

        Call Procesa_grid()
    End Sub

    Private Sub grdSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdSel.Click, grdSel.CurrentCellChanged

        ' CurrentCellChanged also fires while the grid is rebound, so the row is only highlighted
        ' when the view has rows.
        If davSel.Count > 0 Then
            grdSel.Select(grdSel.CurrentRowIndex)
        End If

    End Sub

    Private Sub grdSel_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdSel.DoubleClick

        If davSel.Count > 0 Then
            Call Asigna_campos()
            Me.Close()
        End If

    End Sub

    Private Sub Procesa_grid()
        ' Unselects the rows while they exist: the grid keeps their numbers when its view shrinks.
        For intI As Integer = 0 To davSel.Count - 1
            grdSel.UnSelect(intI)
        Next
        ' Unbinding before the filter changes means the grid rebinds once to the final view.
        grdSel.DataSource = Nothing
        Call Ejecuta_Proceso()
        grdSel.DataSource = davSel
        grdSel.Enabled = davSel.Count > 0
        If davSel.Count > 0 Then
            grdSel.Select(0)
        End If
    End Sub

    Private Sub Ejecuta_Proceso()

        ' For plain text "ab" this builds (aDes LIKE 'ab*'), a prefix match; the expression is
        ' built even for empty text but only used when text is present.
        strFilNombre = "(aDes LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"

        strFiltro = ""
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If

        davSel.RowFilter = strFiltro
        modStrFiltro = strFiltro
    End Sub

    Private Sub Inactivar_campos()

        grdSel.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    Private Sub Asigna_campos()
        ' CurrentRowIndex indexes davSel directly because the grid is bound to that same view, so
        ' both follow the same filter and sort.
        modClaveSel = davSel(grdSel.CurrentRowIndex).Item("aCve").ToString.Trim

    End Sub

    Private Sub Tool_tips()

        ToolTip1.SetToolTip(Me.grdSel, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    Private Sub Exhibe_grid()

        Try
            ' Fill copies the rows into the DataTable, so the connection can be closed in Finally
            ' while the grid keeps its data.
            cnnBDOpe.ConnectionString = modstrCnnBDOpe : cnnBDOpe.Open()
            Select Case modAc
                Case 0 : strSel = "SELECT * FROM vwSel "
                Case 1 : strSel = "SELECT * FROM vwAci "
                Case 2 : strSel = "SELECT * FROM vwAcc "
            End Select

            dapSel.SelectCommand = New SqlClient.SqlCommand(strSel, cnnBDOpe)
            dasSel = New DataSet
            dapSel.Fill(dasSel, "grdSel")
            datSel = dasSel.Tables("grdSel")
            If Not dasSel Is Nothing Then
                davSel = New DataView
                ' The table's DefaultView replaces the DataView created on the line before, so
                ' that DataView is never used.
                davSel = dasSel.Tables("grdSel").DefaultView
                ' With AllowNew False the grid shows no blank row for adding records.
                davSel.AllowNew = False
                grdSel.DataSource = davSel
                grdSel.Enabled = davSel.Count > 0
                If davSel.Count > 0 Then
                    grdSel.Select(0)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapSel.Dispose() : dasSel.Dispose() : cnnBDOpe.Close() : cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Inicializar_filtros()
        txtNombre.Text = ""
    End Sub


    ''' <summary>
    ''' Returns a quoted filter literal: blank or whitespace input gives NULL, otherwise single
    ''' quotes are doubled and the trimmed text is wrapped, so "O'Br" becomes 'O''Br'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function

End Class
