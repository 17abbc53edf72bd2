''' <summary>
''' Asigna centros de costo a la cuenta modCta (modDes): marca en modVecCC la posición de cada
''' centro de CntCec (clave "001" en la posición 1). No graba; la cuenta se graba en la alta de
''' cuentas contables, que la abre con el botón 19.
''' </summary>
Public Class frmDot_AsignarCec
    Private cnnBDCnt As New SqlClient.SqlConnection

    Private Sub frmCnt_AsignarCec_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblCta.Text = modCta & "  " & modDes
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            Dim darCec As SqlClient.SqlDataReader = New SqlClient.SqlCommand("SELECT * FROM CntCec ORDER BY CntCec_Clave", cnnBDCnt).ExecuteReader
            While darCec.Read
                lstCec.Items.Add(darCec.GetString(0).Trim & "  " & darCec("CntCec_Nombre").ToString.Trim, Mid(modVecCC, Val(darCec.GetString(0)), 1) = "1")
            End While
            darCec.Close()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cnnBDCnt.Close()
        End Try
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' 1 acepta la asignación en modVecCC, 3 cierra sin cambiarla.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 1
                For intI As Integer = 0 To lstCec.Items.Count - 1
                    If Val(lstCec.Items(intI)) >= 1 And Val(lstCec.Items(intI)) <= Len(modVecCC) Then
                        Mid(modVecCC, Val(lstCec.Items(intI)), 1) = IIf(lstCec.GetItemChecked(intI), "1", "0")
                    End If
                Next
                Close()
            Case 3
                Close()
        End Select
    End Sub
End Class
