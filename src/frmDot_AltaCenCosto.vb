''' <summary>
''' Alta, modificación y baja de centros de costo (CntCec de la contabilidad del año), como la
''' alta de zonas. La abre la alta de cuentas contables (botón 17).
''' </summary>
Public Class frmDot_AltaCenCosto
    Private claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Leer_Cec and Actualiza_datos share this connection, and each sets its string, opens it and
    ''' closes it in Finally, so neither may run while the other holds it open.
    ''' </summary>
    Private cnnBDCnt As New SqlClient.SqlConnection
    Private cmdCec As New SqlClient.SqlCommand
    Private darCec As SqlClient.SqlDataReader
    ''' <summary>
    ''' Leer_Cec sets bolExisteCec and Proceso_grabar reads it. Actualiza_datos sets bolError, and
    ''' the save and delete paths read it to decide whether to log.
    ''' </summary>
    Private bolExisteCec, bolError As Boolean
    ''' <summary>
    ''' Untyped, so it holds the DialogResult boxed, and it compares equal to vbYes because both
    ''' have the value 6.
    ''' </summary>
    Private Respuesta

    Private Sub frmCnt_AltaCenCosto_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Consulta_Cec reads this after the query dialog closes and treats an empty value as no
        ' key chosen.
        modClaveCec = ""
        ' Starts the form with both boxes empty, the description and buttons 8, 10 and 12
        ' disabled, and only the key box enabled.
        Proceso_cancelar()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Mismos índices que la alta de zonas: 2 consultar, 8 grabar, 10 cancelar y 12 borrar.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Consultar centros de costo
                Consulta_Cec()
            Case 8  'Grabar
                Proceso_grabar()
            Case 10 'Cancelar
                Proceso_cancelar()
            Case 12 'Borrar
                Proceso_borrar()
        End Select
    End Sub

    Private Sub mnuConCec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConCec.Click
        Consulta_Cec()
    End Sub

    Private Sub Consulta_Cec()
        Dim FORMA As New frmDot_ConsultaCec
        FORMA.ShowDialog()
        If modClaveCec = "" Then
            txtCve.Focus()
        Else
            ' Setting Text fires txtCve_TextChanged, which reads the centre and locks the key once
            ' the text reaches MaxLength.
            txtCve.Text = modClaveCec
            txtDesc.Focus()
        End If
    End Sub

    Private Sub txtCve_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        ' Con los 3 caracteres de la clave se lee el centro de costo y se bloquea la clave.
        If Len(txtCve.Text) = txtCve.MaxLength Then
            ActivarInactivar_campos(True)
            ' The read must come before any save, because it decides between UPDATE and INSERT.
            Leer_Cec()
            ' Locking the key keeps bolExisteCec tied to the key being edited, and only
            ' Proceso_cancelar unlocks it.
            txtCve.Enabled = False
            txtDesc.Focus()
        End If
    End Sub

    Private Sub txtCve_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) And Len(txtCve.Text) <> 0 Then
            ' Pads with zeros, so "7" becomes "007". The new text fires TextChanged, which then
            ' does the read.
            txtCve.Text = StrDup(3 - Len(txtCve.Text), "0") & txtCve.Text
        End If
    End Sub

    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        ' Enter is swallowed here even though it is a control character, and KeyDown acts on it
        ' instead.
        If Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar)) Or e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtDesc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesc.KeyUp
        ' Abandons the edit without saving.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Proceso_cancelar()
        End If
    End Sub

    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        txtDesc.Enabled = bolValor
        ' These indices must match the Select Case in tbaPrincipal_ButtonClick.
        tbaPrincipal.Buttons(8).Enabled = bolValor
        tbaPrincipal.Buttons(10).Enabled = bolValor
        tbaPrincipal.Buttons(12).Enabled = bolValor
    End Sub

    ''' <summary>
    ''' bolExisteCec dice a Proceso_grabar si se modifica (UPDATE) o se da de alta (INSERT).
    ''' </summary>
    Private Sub Leer_Cec()
        ' Reset before the read, so a failed or empty read makes a later save INSERT.
        bolExisteCec = False
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cmdCec = New SqlClient.SqlCommand("SELECT * FROM CntCec WHERE CntCec_Clave = @Clave", cnnBDCnt)
            cmdCec.Parameters.AddWithValue("@Clave", txtCve.Text)
            darCec = cmdCec.ExecuteReader()
            If darCec.Read() Then
                txtDesc.Text = darCec("CntCec_Nombre").ToString.Trim
                bolExisteCec = True
            End If
            darCec.Close()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdCec.Dispose()
            cnnBDCnt.Close()
        End Try
    End Sub

    Private Sub Proceso_grabar()
        ' An empty description blocks both INSERT and UPDATE, and Proceso_cancelar clears the
        ' error mark.
        If txtDesc.Text.Trim = "" Then
            Beep()
            ErrorProv.SetError(txtDesc, "Este campo requiere información")
            txtDesc.Focus()
            Exit Sub
        End If
        If bolExisteCec Then
            Actualiza_datos("UPDATE CntCec SET CntCec_Nombre = @Nombre WHERE CntCec_Clave = @Clave")
            ' strTipo and strActividad are set after the statement runs and are passed on only
            ' through Registra_seguridad.
            strTipo = "M"
            strActividad = "Modificación: Centro de costo, " & txtCve.Text & ", " & txtDesc.Text.Trim
        Else
            Actualiza_datos("INSERT INTO CntCec (CntCec_Clave, CntCec_Nombre) VALUES (@Clave, @Nombre)")
            strTipo = "A"
            strActividad = "Alta: Centro de costo, " & txtCve.Text & ", " & txtDesc.Text.Trim
        End If
        ' The log is written only on success, but Beep and Proceso_cancelar run either way, so a
        ' failed save also clears the form.
        If bolError = False Then Registra_seguridad()
        Beep()
        Proceso_cancelar()
    End Sub

    Private Sub Proceso_cancelar()
        txtCve.Text = ""
        txtDesc.Text = ""
        ErrorProv.SetError(txtDesc, "")
        ActivarInactivar_campos(False)
        txtCve.Enabled = True
        txtCve.Focus()
    End Sub

    Private Sub Proceso_borrar()
        Respuesta = MessageBox.Show("Desea borrar el centro de costo:" & Chr(13) & txtCve.Text & " " & txtDesc.Text.Trim & " ?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        If Respuesta = vbYes Then
            ' A key with no row deletes nothing and raises no error, so bolError stays False and
            ' the delete is still logged.
            Actualiza_datos("DELETE FROM CntCec WHERE CntCec_Clave = @Clave")
            strTipo = "B"
            strActividad = "Baja: Centro de costo, " & txtCve.Text & ", " & txtDesc.Text.Trim
            If bolError = False Then Registra_seguridad()
            Beep()
        End If
        Proceso_cancelar()
    End Sub

    ''' <summary>
    ''' Ejecuta strDatos en la contabilidad con la clave y el nombre como parámetros. Los errores se
    ''' muestran, no se propagan y dejan bolError en True.
    ''' </summary>
    Private Sub Actualiza_datos(ByVal strDatos As String)
        ' Reset on every call, so an earlier failure does not suppress logging now.
        bolError = False
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            Dim cmdDatos As New SqlClient.SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.Parameters.AddWithValue("@Clave", txtCve.Text)
            ' Both parameters are always added, and the DELETE, which uses only @Clave, ignores
            ' @Nombre.
            cmdDatos.Parameters.AddWithValue("@Nombre", txtDesc.Text.Trim)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            bolError = True
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cnnBDCnt.Close()
        End Try
    End Sub
End Class
