' A lookup form that loads the account catalogue view from the accounting database once and then
' narrows it in memory as the user types an account prefix, a name prefix or picks a combo option.
' The Load handler probes the connection first and closes the form if it fails; otherwise it
' resets the filters and fills the grid. Each filter change runs Procesa_grid, which rebuilds the
' DataView RowFilter through Ejecuta_Proceso. Choosing a row copies its aCta and aNom into
' modClaveCnt and modNomCta before the form closes, so the caller reads the result from those
' module variables.
Option Strict Off
Option Explicit On 

Public Class frmDot_CatCtaDesMay
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

    'Declaraciones de objetos
    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDCnt As New SqlClient.SqlConnection

    Dim dapCuenta As New SqlClient.SqlDataAdapter
    Dim dasCuenta As New DataSet
    Dim cmdCuenta As New SqlClient.SqlCommand
    Dim strCuenta As String
    ''' <summary>
    ''' The view the grid is bound to; Exhibe_grid replaces it with the filled table's DefaultView,
    ''' and every later filter acts on it without querying the database again.
    ''' </summary>
    Dim davCuenta As New DataView
    Dim datCuenta As New DataTable

    Dim claRegSeg As New claseRegistraSeguridad

    Dim strFiltro As String
    Dim strFilNombre As String
    Dim strFilCta As String
    Dim strFilBal As String
    Dim strFilRes As String

    Private Sub frmCnt_ConsultarCatCtaDesMay_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        ' Cleared first, so a form closed without choosing a row leaves modClaveCnt empty for the
        ' caller.
        modClaveCnt = ""
        If PruebaConexion_BDCnt() <> "" Then
            MessageBox.Show("Interfase a Contabilidad Inactivada." & Chr(13) & modstrBDCnt & " sin conexión.", "Consulta no autorizada...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        Else
            Inicializar_filtros()

            Exhibe_grid()
            Tool_tips()
            modStrSort = "" 'Para consultas se elimina el orden que se haya especificado
        End If
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Exhibe todos
                Cursor.Current = Cursors.WaitCursor
                ' Clearing the fields may already fire the change handlers, but the explicit
                ' Procesa_grid call refreshes the grid even when the fields were already empty and
                ' no event fired.
                Inicializar_filtros()
                Procesa_grid()
                Cursor.Current = Cursors.Default
            Case 4 'Inserta
                ' Any exception, such as having no current row, is swallowed, so the form stays
                ' open instead of closing with nothing chosen.
                Try
                    Asigna_campos()
                    Close()
                Catch eR As Exception
                End Try
            Case 6 'Imprimir
                Cursor.Current = Cursors.WaitCursor
                Try
                    modRep = 41
                    ' Passes the filtered view, so the report shows the same rows the grid
                    ' currently shows.
                    modDataView = davCuenta
                    Dim frmD As New frmDot_ImpReportes
                    frmD.ShowDialog()

                    ' Runs only after the report dialog closes without throwing, so a failed print
                    ' is not recorded.
                    strTipo = "R"
                    strActividad = "Reporte: Catálogo de cuentas. Desde Mayores. "
                    Registra_seguridad()

                Catch eR As System.Exception
                    MessageBox.Show("Error al imprimir: " & eR.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)

                End Try
                Cursor.Current = Cursors.Default

        End Select
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        Procesa_grid()
    End Sub

    Private Sub txtCta_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCta.TextChanged
        Procesa_grid()
    End Sub

    Private Sub cmbMay_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMay.SelectedIndexChanged
        ' The index is stored as text and read back with Val in Ejecuta_Proceso: 0 adds no aRub
        ' condition, 1 keeps aRub 1 to 3, and 2 keeps aRub 4 and 5.
        modBalRes = CStr(cmbMay.SelectedIndex)
        Procesa_grid()
    End Sub

    Private Sub grdCuenta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCuenta.Click, grdCuenta.CurrentCellChanged
        ' Highlights the whole current row on a click or cell move; it is skipped on an empty
        ' view, where there is no row to select.
        If davCuenta.Count > 0 Then
            grdCuenta.Select(grdCuenta.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdCuenta_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdCuenta.DoubleClick
        If davCuenta.Count > 0 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    Private Sub Procesa_grid()
        ' Unselects the rows while they exist: the grid keeps their numbers when its view shrinks.
        For intI As Integer = 0 To davCuenta.Count - 1
            grdCuenta.UnSelect(intI)
        Next
        ' The grid is detached while the filter changes and then bound again, so it picks up the
        ' new row set.
        grdCuenta.DataSource = Nothing
        Ejecuta_Proceso()
        grdCuenta.DataSource = davCuenta
        ' An empty result disables the grid, so a double click cannot reach Asigna_campos without
        ' a row.
        grdCuenta.Enabled = davCuenta.Count > 0
        If davCuenta.Count > 0 Then
            grdCuenta.Select(0)
        End If

    End Sub

    Private Sub Ejecuta_Proceso()

        ' Each pattern is the typed text passed through EscapaLike, with * appended for a prefix
        ' match, then quoted by PreparaStr.
        strFilCta = "(aCta LIKE " & PreparaStr(EscapaLike(txtCta.Text) & "*") & ")"
        strFilNombre = "(aNom LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        strFilBal = "(aRub = '1' OR aRub = '2' OR aRub = '3')"
        strFilRes = "(aRub = '4' OR aRub = '5')"


        ' The conditions are joined with AND, and only non-empty fields take part. For example, a
        ' non-empty txtCta, an empty txtNombre and combo index 2 give strFilCta AND strFilRes.
        ' With everything empty the filter is "", which shows all rows.
        strFiltro = ""
        If txtCta.Text <> "" Then
            strFiltro = strFilCta 'Desde este punto estos filtros se concatenan
        End If
        If txtNombre.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilNombre
            Else
                strFiltro = strFiltro & " AND " & strFilNombre
            End If
        End If

        Dim dblIndex As Double = Val(modBalRes)
        Select Case dblIndex
            Case 1
                If strFiltro = "" Then
                    strFiltro = strFilBal
                Else
                    strFiltro = strFiltro & " AND " & strFilBal
                End If
            Case 2
                If strFiltro = "" Then
                    strFiltro = strFilRes
                Else
                    strFiltro = strFiltro & " AND " & strFilRes
                End If
        End Select

        davCuenta.RowFilter = strFiltro
        modStrFiltro = strFiltro

    End Sub


    Private Sub Inactivar_campos()
        grdCuenta.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False 'Comando ver='todos'
        tbaPrincipal.Buttons(4).Enabled = False 'Comando Ver=insertar
    End Sub

    Private Sub Asigna_campos()
        ' CurrentRowIndex indexes the DataView, not the table, so it follows the grid's current
        ' sort and filter.
        modClaveCnt = davCuenta.Item(grdCuenta.CurrentRowIndex)("aCta").ToString.Trim
        modNomCta = davCuenta.Item(grdCuenta.CurrentRowIndex)("aNom").ToString.Trim
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(Me.grdCuenta, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            ' The rows are filled into a table named "grdCuenta". AllowNew is turned off so the
            ' grid shows no blank row for new entries.
            strCuenta = "SELECT * FROM vwCatCtaM123 "
            dapCuenta.SelectCommand = New SqlClient.SqlCommand(strCuenta, cnnBDCnt)

            dasCuenta = New DataSet
            dapCuenta.Fill(dasCuenta, "grdCuenta")
            datCuenta = dasCuenta.Tables("grdCuenta")

            If Not dasCuenta Is Nothing Then
                'exhibir grid
                davCuenta = New DataView
                davCuenta = dasCuenta.Tables("grdCuenta").DefaultView
                davCuenta.AllowNew = False
                grdCuenta.DataSource = davCuenta
                grdCuenta.Enabled = davCuenta.Count > 0
                If davCuenta.Count > 0 Then
                    grdCuenta.Select(0)
                End If
            End If

        Catch eR As Exception
            ' The connection is closed in Finally on both paths; a failure leaves the grid unbound
            ' and only shows the error.
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            dapCuenta.Dispose()
            dasCuenta.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    Private Sub Inicializar_filtros()
        txtCta.Text = ""
        txtNombre.Text = ""
        cmbMay.SelectedIndex = 0
    End Sub


    Private Function PreparaStr(ByVal strValor As String) As String
        ' Blank or whitespace-only input becomes the literal NULL. Any other input has each single
        ' quote doubled and is trimmed and wrapped in quotes, so O'Neil becomes 'O''Neil'.
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, Chr(39), Chr(39) & Chr(39))
        Return Chr(39) & strValor.Trim & Chr(39)
    End Function

    Public Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        ' Opens and closes the connection only to test it, returning "" on success or the
        ' exception message on failure. The Load handler treats any non-empty result as no
        ' connection.
        If cnnBDCnt.State <> ConnectionState.Open Then
            Try
                cnnBDCnt.ConnectionString = modstrcnnBDCnt
                cnnBDCnt.Open()
                Return ""
            Catch eR As Exception
                Return eR.Message
            Finally
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
        End If
        Return ""
    End Function

End Class
