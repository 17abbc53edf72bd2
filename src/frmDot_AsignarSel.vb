''' <summary>
''' Asigna al proveedor las selecciones de vwSel (más de las diez de su formulario): cada renglón
''' marcado pone "1" en su posición de modVecSel (la clave de la selección). No graba nada; el
''' formulario que lo abre graba el vector.
''' </summary>
Public Class frmDot_AsignarSel

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    Private claExhibeLogo As New claseExhibeLogo
    Private cnnBDOpe As New SqlClient.SqlConnection
    Private dapSel As New SqlClient.SqlDataAdapter
    Private dasSel As New DataSet
    Private strSel As String
    Private datSel As New DataTable
    Dim intI As Integer

    Private Sub frmDot_AsignarSel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        If Len(modVecSel) < 100 Then modVecSel = Mid(modVecSel & StrDup(100, "0"), 1, 100)
        Exhibe_lista()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Los índices cuentan los separadores: 2 es Aceptar y 4 Cancelar.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Aceptar
                Asignar_VecSel()
                Me.Close()
            Case 4 'Cancelar
                Me.Close()
        End Select
    End Sub

    'Carga vwSel a la lista, marcando cada selección según su posición en modVecSel
    Private Sub Exhibe_lista()
        Try
            cnnBDOpe.ConnectionString = modstrCnnBDOpe : cnnBDOpe.Open()
            strSel = "SELECT * FROM vwSel ORDER BY aCve"
            dapSel.SelectCommand = New SqlClient.SqlCommand(strSel, cnnBDOpe)
            dasSel = New DataSet
            dapSel.Fill(dasSel, "lstSel")
            datSel = dasSel.Tables("lstSel")
            For Each drwSel As DataRow In datSel.Rows
                intI = Val(drwSel("aCve").ToString)
                lstSel.Items.Add(drwSel("aCve").ToString.Trim & "  " & drwSel("aDes").ToString.Trim, _
                                 intI >= 1 And intI <= 100 AndAlso Mid(modVecSel, intI, 1) = "1")
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapSel.Dispose() : dasSel.Dispose() : cnnBDOpe.Close() : cnnBDOpe.Dispose()
        End Try
    End Sub

    'Pasa las marcas de la lista a modVecSel; las claves fuera de 1 a 100 no tienen posición
    Private Sub Asignar_VecSel()
        For intJ As Integer = 0 To lstSel.Items.Count - 1
            intI = Val(datSel.Rows(intJ)("aCve").ToString)
            If intI >= 1 And intI <= 100 Then
                If lstSel.GetItemChecked(intJ) Then
                    Mid(modVecSel, intI, 1) = "1"
                Else
                    Mid(modVecSel, intI, 1) = "0"
                End If
            End If
        Next
    End Sub

End Class
