' Lists the rows of vwCatSat in a grid so the user can pick one, and hands the chosen row's
' trimmed aCve back through modClaveConc. Exhibe_grid loads the rows once into a DataView,
' blanking keys and indenting descriptions by each row's aSta level. Typing in txtNombre narrows
' that view to descriptions starting with the typed text. Double-clicking a row or pressing
' toolbar button 4 stores the key and closes the form. Button 6 passes the current filtered view
' to the report dialog.
Imports System.Data.SqlClient

Public Class frmDot_ConsultarCatSat
    Inherits System.Windows.Forms.Form
    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDCnt As New SqlConnection
    Dim dapConc As New SqlDataAdapter
    Dim dasConc As New DataSet
    Dim cmdConc As New SqlCommand
    Dim strConc As String
    Dim davConc As New DataView
    Dim datConc As New DataTable
    Dim claRegSeg As New claseRegistraSeguridad
    Dim strFiltro As String
    Dim strFilNombre As String
    Dim strSta As String
    Dim intI As Integer

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    Private Sub frmCnt_ConsultaConc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Cleared first so that closing the form without choosing a row leaves the key empty.
        modClaveConc = ""
        Call Inicializar_filtros()
        Call Exhibe_grid()
        Call Tool_tips()
        modStrSort = ""
        txtNombre.Focus()
    End Sub


    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                Cursor.Current = Cursors.WaitCursor
                ' Clearing a box that is already empty raises no TextChanged, so the grid is
                ' refreshed explicitly here.
                Call Inicializar_filtros()
                Call Procesa_grid()
                Cursor.Current = Cursors.Default
            Case 4
                Try
                    ' On an empty view the row lookup throws, the empty Catch swallows it, and the
                    ' form stays open.
                    Call Asigna_campos()
                    Me.Close()
                Catch ex As Exception
                End Try
            Case 6
                Cursor.Current = Cursors.WaitCursor
                Try
                    ' These module values are set before the dialog opens, so the report receives
                    ' the rows as currently filtered.
                    mRep = 1
                    modRep = 5
                    modDataView = davConc
                    Dim frmModal As New frmDot_ImpReportes
                    frmModal.ShowDialog()
                    strTipo = "R"
                    strActividad = "Reporte: Conceptos."
                    ' The activity is recorded only after the report dialog closes without
                    ' throwing.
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

    Private Sub grdConc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdConc.CurrentCellChanged, grdConc.Click
        If davConc.Count > 0 Then
            grdConc.Select(grdConc.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdConc_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdConc.DoubleClick
        If davConc.Count > 0 Then
            Call Asigna_campos()
            Me.Close()
        End If
    End Sub

    Private Sub Procesa_grid()
        ' Unselects the rows while they exist: the grid keeps their numbers when its view shrinks.
        For intI = 0 To davConc.Count - 1
            Me.grdConc.UnSelect(intI)
        Next
        Me.grdConc.DataSource = Nothing
        Call Ejecuta_Filtro()
        Me.grdConc.DataSource = davConc
        ' An empty result disables the grid, so clicks cannot reach a row index that does not
        ' exist.
        Me.grdConc.Enabled = davConc.Count > 0
        Me.lblReg.Text = davConc.Count.ToString
        If davConc.Count > 0 Then
            Me.grdConc.Select(0)
        End If
    End Sub
    Private Sub Ejecuta_Filtro()
        ' This is a prefix match. With "ab" the filter is (TRIM(aDes) LIKE 'ab*').
        strFilNombre = "(TRIM(aDes) LIKE " + PreparaStr(EscapaLike(txtNombre.Text) + "*") + ")"

        strFiltro = ""

        ' Text made only of spaces still counts as non-empty and applies the filter.
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If

        davConc.RowFilter = strFiltro
        modStrFiltro = strFiltro
    End Sub

    Private Sub Inactivar_campos()
        grdConc.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    Private Sub Asigna_campos()
        ' The grid is bound to davConc, so the grid's current row index addresses the same row in
        ' the filtered view.
        modClaveConc = davConc.Item(grdConc.CurrentRowIndex).Item("aCve").ToString.Trim
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(Me.grdConc, "Doble click en registro para insertar" + Chr(13) + "Click en columna para ordenar")
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            ' The view's columns include aCve, aDes and aSta, which the loop below and
            ' Asigna_campos read.
            strConc = "SELECT * FROM vwCatSat "

            dapConc.SelectCommand = New SqlClient.SqlCommand(strConc, cnnBDCnt)
            dasConc = New DataSet
            dapConc.Fill(dasConc, "grdConc")
            datConc = dasConc.Tables("grdConc")

            If dasConc Is Nothing Then
            Else
                davConc = New DataView
                davConc = dasConc.Tables("grdConc").DefaultView
                davConc.AllowNew = False
                grdConc.DataSource = davConc
                Me.grdConc.Enabled = davConc.Count > 0
                If davConc.Count > 0 Then
                    Me.grdConc.CurrentRowIndex = 0
                    Me.grdConc.Select(0)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " + CStr(Err.Number) + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapConc.Dispose()
            dasConc.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
        ' Each row is visited by moving the grid's current row. Status 0 and 1 rows lose their
        ' key, so picking one returns an empty key. Status 1, 2 and 3 descriptions get 6, 12 or 18
        ' leading spaces. For example, a status 2 "Ventas" is shown as twelve spaces followed by
        ' "Ventas". Because the filter compares TRIM(aDes), indented rows still match a typed
        ' prefix.
        If davConc.Count > 0 Then
            For intI = 0 To davConc.Count - 1 Step 1
                Me.grdConc.CurrentRowIndex = intI
                Me.grdConc.UnSelect(Me.grdConc.CurrentRowIndex)
                strSta = davConc.Item(Me.grdConc.CurrentRowIndex).Item("aSta").ToString.Trim
                Select Case strSta
                    Case "0" : davConc.Item(grdConc.CurrentRowIndex).Item("aCve") = ""
                    Case "1" : davConc.Item(grdConc.CurrentRowIndex).Item("aCve") = ""
                        davConc.Item(grdConc.CurrentRowIndex).Item("aDes") = Space(6) & davConc.Item(grdConc.CurrentRowIndex).Item("aDes")
                    Case "2" : davConc.Item(grdConc.CurrentRowIndex).Item("aDes") = Space(12) & davConc.Item(grdConc.CurrentRowIndex).Item("aDes")
                    Case "3" : davConc.Item(grdConc.CurrentRowIndex).Item("aDes") = Space(18) & davConc.Item(grdConc.CurrentRowIndex).Item("aDes")
                End Select

                If strSta = "0" Then
                End If
            Next
            ' Returns the cursor to the first row after the loop has left it on the last one.
            If Me.grdConc.CurrentRowIndex <> -1 Then
                Me.grdConc.CurrentRowIndex = 0
                Me.grdConc.Select(0)
            End If

        End If
        ' Runs even after a failed load and shows the row count the view holds.
        Me.lblReg.Text = davConc.Count.ToString
    End Sub
    Private Sub Inicializar_filtros()
        txtNombre.Text = ""
    End Sub

    ''' <summary>
    ''' Blank input becomes the literal NULL. Otherwise quotes are doubled and the value is trimmed
    ''' and quoted, so O'Ro becomes 'O''Ro'. Ejecuta_Filtro always passes text ending in "*", so it
    ''' never gets NULL.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return ("'" & strValor.Trim & "'")
        End If
    End Function

End Class
