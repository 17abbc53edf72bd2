' Lets the user pick a group: on load it reads the whole vwGpo view once and binds its default
' DataView to grdGpo, and typing in txtNombre then only narrows that in-memory view with a prefix
' filter on aDes. Choosing a row stores its trimmed aCve in modClaveGpo and closes the form.
' Another toolbar button passes the filtered view to frmDot_ImpReportes for a report. The filter
' text is also copied to modStrFiltro.
Imports System.Data.SqlClient

Public Class frmDot_ConsultaGrupos
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDOpe As New SqlConnection
    Dim dapGpo As New SqlDataAdapter
    Dim dasGpo As New DataSet
    Dim cmdGpo As New SqlCommand
    Dim strGpo As String
    ''' <summary>
    ''' Exhibe_grid replaces this with the table's DefaultView, and all filtering, selecting and
    ''' reporting then read it.
    ''' </summary>
    Dim davGpo As New DataView
    Dim datGpo As New DataTable
    Dim claRegSeg As New claseRegistraSeguridad

    Dim strFiltro As String
    Dim strFilNombre As String

#Region " Código generado por el Diseñador de Windows Forms "

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

#End Region

#Region "Eventos"

    Private Sub frmCnt_ConsultaGpo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles MyBase.Load

        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Cleared on load, so this form leaves it empty unless Asigna_campos runs.
        modClaveGpo = ""
        Inicializar_filtros()
        Exhibe_grid()
        Tool_tips()
        modStrSort = ""
        txtNombre.Focus()

        ' Only toolbar button 4 is disabled here, so a double-click still picks a row and closes
        ' the form.
        If modStaRep = 1 Then
            tbaPrincipal.Buttons(4).Enabled = False
        End If

    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Dim Index As Integer
        Index = tbaPrincipal.Buttons.IndexOf(e.Button)

        Select Case Index
            Case 2
                Cursor.Current = Cursors.WaitCursor
                ' Clearing a non-empty box already raises TextChanged; the explicit Procesa_grid
                ' call refreshes the grid even when the box was already empty.
                Inicializar_filtros()
                Procesa_grid()
                Cursor.Current = Cursors.Default

            Case 4
                ' On an empty view, indexing in Asigna_campos throws, the catch swallows it and
                ' Me.Close is skipped, so the form stays open.
                Try
                    Asigna_campos()
                    Me.Close()
                Catch exc As Exception
                End Try

            Case 6
                Cursor.Current = Cursors.WaitCursor
                Try
                    modRep = 1
                    ' The report gets the view with its current RowFilter, so it holds only the
                    ' rows the grid shows.
                    modDataView = davGpo
                    Dim frmImpRep As New frmDot_ImpReportes
                    frmImpRep.ShowDialog()
                    strTipo = "R"
                    strActividad = "Reporte: Grupos."
                    Registra_seguridad()
                Catch exc As Exception
                    MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                Cursor.Current = Cursors.Default
        End Select

    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        Procesa_grid()
    End Sub

    Private Sub grdGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGpo.CurrentCellChanged, grdGpo.Click
        ' Handles both clicks and current-cell changes so the whole current row is highlighted; it
        ' is skipped on an empty view.
        If davGpo.Count > 0 Then grdGpo.Select(grdGpo.CurrentRowIndex)
    End Sub

    Private Sub grdGpo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGpo.DoubleClick
        If davGpo.Count > 0 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub

#End Region

#Region "Procesos"

    Private Sub Procesa_grid()
        ' Unselects the rows while they exist: the grid keeps their numbers when its view shrinks.
        For intI As Integer = 0 To davGpo.Count - 1
            grdGpo.UnSelect(intI)
        Next
        grdGpo.DataSource = Nothing
        Ejecuta_Proceso()
        grdGpo.DataSource = davGpo
        grdGpo.Enabled = davGpo.Count > 0
        If davGpo.Count > 0 Then grdGpo.Select(0)
    End Sub

    Private Sub Ejecuta_Proceso()
        ' The pattern is built every time but applied only for non-empty text, since an empty
        ' RowFilter shows all rows. If the escaped text is O'B, PreparaStr doubles the quote and
        ' the filter becomes (aDes LIKE 'O''B*').
        strFilNombre = "(aDes LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        strFiltro = ""

        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If

        davGpo.RowFilter = strFiltro
        modStrFiltro = strFiltro
    End Sub

    Private Sub Inactivar_campos()
        grdGpo.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    Private Sub Asigna_campos()
        ' The grid is bound to davGpo, so its current row index addresses the same row in the
        ' sorted and filtered view.
        modClaveGpo = davGpo.Item(grdGpo.CurrentRowIndex).Item("aCve").ToString.Trim
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdGpo, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

#End Region

#Region "Rutinas y Funciones"

    Private Sub Exhibe_grid()
        Try
            cnnBDOpe.ConnectionString = modstrCnnBDOpe
            ' Runs once per load; Finally closes the connection, and later filtering never queries
            ' the database again.
            cnnBDOpe.Open()

            strGpo = "SELECT * FROM vwGpo "
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDOpe)
            dasGpo = New DataSet
            dapGpo.Fill(dasGpo, "grdGpo")
            datGpo = dasGpo.Tables("grdGpo")

            If Not dasGpo Is Nothing Then
                davGpo = New DataView
                davGpo = dasGpo.Tables("grdGpo").DefaultView
                ' Keeps the grid from showing an empty row for new entries.
                davGpo.AllowNew = False
                grdGpo.DataSource = davGpo
                grdGpo.Enabled = davGpo.Count > 0
                If davGpo.Count > 0 Then grdGpo.Select(0)
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapGpo.Dispose()
            dasGpo.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

    Private Sub Inicializar_filtros()
        txtNombre.Text = ""
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        ' Whitespace-only input gives the unquoted keyword NULL; otherwise quotes are doubled and
        ' the value is trimmed, so " a'b " becomes 'a''b'.
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''") 'Duplica comillas simples
            Return "'" & strValor.Trim & "'"
        End If
    End Function

#End Region

End Class
