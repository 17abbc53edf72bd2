Public Class frmDot_AltaGrupo
    Inherits System.Windows.Forms.Form

    'Creación de objeto a partir de la clase clase_ExhibeLogo.vb
    Dim claExhibeLogo As New claseExhibeLogo
    'Comienzan las declaraciones referentes al acceso a la base de datos
    Private cnnBDOpe As New SqlClient.SqlConnection()
    Private dapGpo As New SqlClient.SqlDataAdapter()
    Private cmdGpo As New SqlClient.SqlCommand()
    Private darGpo As SqlClient.SqlDataReader
    Private dasGpo As New DataSet()
    Private strGpo As String
    Private strDatos As String
    Private cmdDatos As New SqlClient.SqlCommand()
    Private bolExisteGpo As Boolean
    'Para el manejo de mensajes
    Private intMensaje As Integer
    Dim Respuesta As Object
    Dim bolError As Boolean
    Dim strTemporal As String
    Dim MsgErr(10) As String
    Dim intI As Integer
    Dim intJ As Integer
    'Clave de inventario
    Private strClaveIns As String = ""
    'Limite del búfer
    Private decCan As Decimal = 0
    'Centro de costo
    Private strCtoVta As String
    'Creación de objeto para registro de seguridad
    Dim claRegSeg As New claseRegistraSeguridad

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmPru_AltaGrupo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Uso de la clase clase_ExhibeLogo.vb para mostrar el logo
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        'Módulo de códigos para consulta
        modClaveGpo = ""
        strGpo = ""
        'Inicializa contenido de mensajes de error
        Msg_Error()
        'Inicializa textboxes
        Inicializar_camposTxt()
        'Inhabilita controles
        ActivarInactivar_campos(enmOpc.Inhabilitado)
        'Coloca enfoque en Grupo
        txtCve.Focus()
    End Sub

    Private Sub frmPru_AltaGrupo_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        'Inicializa textboxes
        Inicializar_camposTxt()
        'Coloca enfoque en Grupo
        txtCve.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Cases are positions in the Buttons AddRange list, where separators count: 2 is
        ' ConsultarGrupos, 8 Grabar, 10 Cancelar and 12 Borrar. Reordering or adding buttons in
        ' the designer changes these numbers, and the indexes in ActivarInactivar_campos too.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                Try
                    Dim frmConGpo As New frmDot_ConsultaGrupos
                    frmConGpo.ShowDialog()
                    ' An empty modClaveGpo after the dialog means no group was chosen.
                    If modClaveGpo = "" Then
                        txtCve.Focus()
                    Else
                        ' Assigning a three-character key fires TextChanged, which loads the
                        ' group.
                        txtCve.Text = modClaveGpo
                        txtDesc.Focus()
                    End If
                Catch excError As Exception
                    ' Errors from the search dialog are dropped without a message.
                    Exit Sub
                End Try
            Case 8
                Try
                    Proceso_grabar()
                Catch excError As Exception
                    Exit Sub
                End Try
            Case 10
                Try
                    Proceso_cancelar()
                Catch excError As Exception
                    Exit Sub
                End Try
            Case 12
                ' Key 000 skips the insumo, básico and receta checks and goes straight to the
                ' delete confirmation.
                If txtCve.Text = "000" Then
                    Try
                        Proceso_borrar()
                    Catch excError As Exception
                        Exit Try
                    End Try
                    txtCve.Enabled = True
                    Proceso_cancelar()
                    txtCve.Focus()
                    Exit Sub
                End If
                ' Busca si existe el grupo por insumo 
                strGpo = "SELECT * FROM vwIns WHERE aGpo = " & PreparaStr(txtCve.Text)
                Existe_Grupo()
                If bolExisteGpo Then
                    MessageBox.Show("No se permite la baja de este grupo" & Chr(13) & txtCve.Text & "  " & txtDesc.Text.Trim & Chr(13) & "Ya que está asignado a un insumo. ", "Baja no permitida...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    ' Busca si existe el grupo por básico 
                    strGpo = "SELECT * FROM vwBas WHERE aGpo = " & PreparaStr(txtCve.Text)
                    Existe_Grupo()
                    If bolExisteGpo Then
                        MessageBox.Show("No se permite la baja de este grupo" & Chr(13) & txtCve.Text & "  " & txtDesc.Text.Trim & Chr(13) & "Ya que está asignado a un básico. ", "Baja no permitida...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Else
                        ' Busca si existe el grupo por receta 
                        strGpo = "SELECT * FROM vwRec WHERE aGpo = " & PreparaStr(txtCve.Text)
                        Existe_Grupo()
                        If bolExisteGpo Then
                            MessageBox.Show("No se permite la baja de este grupo" & Chr(13) & txtCve.Text & "  " & txtDesc.Text.Trim & Chr(13) & "Ya que está asignado a una receta. ", "Baja no permitida...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Else
                            Try
                                Proceso_borrar()
                            Catch excError As Exception
                                Exit Try
                            End Try
                        End If
                    End If
                End If
                txtCve.Enabled = True
                Proceso_cancelar()
                txtCve.Focus()
                Exit Sub
        End Select
    End Sub

    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        'Está llegando al total de caracteres requeridos para el grupo?
        If Len(txtCve.Text) = txtCve.MaxLength Then
            'Habilita controles
            ActivarInactivar_campos(enmOpc.Habilitado)
            'Busca si existe el grupo
            Leer_Grupo()
            ' The key is locked while its data is edited. Proceso_cancelar unlocks it.
            txtCve.Enabled = False
            txtDesc.Focus()
        End If
    End Sub

    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCve.Text) <> 0 Then
                ' Left-pads to three digits, so "7" becomes "007" and "12" becomes "012". The new
                ' text fires TextChanged and loads the group. A three-digit key gets no zeros.
                txtCve.Text = StrDup(3 - Len(txtCve.Text), "0") + txtCve.Text
            Else
                txtCve.Focus()
            End If
        End If
    End Sub

    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        'Sólo números y control
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtDesc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesc.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
                ' Discards the unsaved description and flag and returns to key entry.
                Proceso_cancelar()
        End If
    End Sub

    Private Sub mnuConGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConGpo.Click
        Dim frmConGpo As New frmDot_ConsultaGrupos
        frmConGpo.ShowDialog()
        If modClaveGpo = "" Then
            txtCve.Focus()
        Else
            txtCve.Text = modClaveGpo
            txtDesc.Focus()
        End If
    End Sub

    Private Sub Inicializar_camposTxt()
        chkCtoVta.Checked = False
        txtCve.Text = ""
        txtDesc.Text = ""
        ErrorProv.SetError(txtDesc, "")
    End Sub
    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        'Activa o inactiva los controles
            'Estableciendo el valor de las propiedades enabled y visible

        'Activa o inactiva los textboxes
        txtDesc.Enabled = bolValor
        chkCtoVta.Enabled = bolValor

        tbaPrincipal.Buttons(4).Enabled = bolValor  'Botón separador
        tbaPrincipal.Buttons(8).Enabled = bolValor  'Botón grabar
        tbaPrincipal.Buttons(10).Enabled = bolValor  'Botón cancelar
        tbaPrincipal.Buttons(12).Enabled = bolValor  'Botón borrar
    End Sub

    Private Sub Leer_Grupo()
        Try
            'Inicializa Bandera
            bolExisteGpo = False
            '   Apertura de la base de datos
            cnnBDOpe.ConnectionString = modstrCnnBDOpe
            cnnBDOpe.Open()
            '   Busca el producto por el grupos
            strGpo = "SELECT * FROM OpeGpo WHERE OpeGpo_Clave = " & PreparaStr(txtCve.Text)
            cmdGpo = New SqlClient.SqlCommand(strGpo, cnnBDOpe)
            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDOpe)
            darGpo = cmdGpo.ExecuteReader()
            If darGpo.HasRows Then
                If darGpo.Read() Then
                    Try
                        ' Ordinal 1 is the description and ordinal 4 is the cost-of-sales flag. A
                        ' NULL or non-string value throws here and falls back to "" or "0".
                        txtDesc.Text = darGpo.GetString(1).Trim
                    Catch excError As Exception
                        txtDesc.Text = ""
                    End Try
                    Try
                        strCtoVta = darGpo.GetString(4).Trim
                    Catch excError As Exception
                        strCtoVta = "0"
                    End Try
                    If strCtoVta = "1" Then
                        chkCtoVta.Checked = True
                    Else
                        chkCtoVta.Checked = False
                    End If
                    'Hay grupo
                    bolExisteGpo = True
                End If
            Else
                'No hay grupo, permite captura de la descripción
            End If
        Catch excError As Exception
            MessageBox.Show(excError.Message.ToString)
        Finally
            '   Cierre de la base de datos
            cmdGpo.Dispose()
            dapGpo.Dispose()
            If Not darGpo Is Nothing Then darGpo.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    Private Sub Proceso_grabar()
        'Valida si la caja descripción contiene datos
        If Not ValidaDesc() Then
            txtDesc.Focus()
            Exit Sub
        End If
        ' Stored as "1" or "0" in OpeGpo_Scv. Leer_Grupo checks the box only for "1".
        If chkCtoVta.Checked = True Then
            strCtoVta = "1"
        Else
            strCtoVta = "0"
        End If
        Try
            If bolExisteGpo Then

                'Hay grupos existente
                strGpo = "UPDATE OpeGpo SET OpeGpo_Desc = " & PreparaStr(txtDesc.Text) & " ,OpeGpo_Scv = " & PreparaStr(strCtoVta) & " WHERE OpeGpo_Clave = " & PreparaStr(txtCve.Text)
                dapGpo.UpdateCommand = New SqlClient.SqlCommand(strGpo, cnnBDOpe)
                strDatos = strGpo
                Actualiza_datos()
                ' strTipo and strActividad must be set before Registra_seguridad, which takes no
                ' arguments. A is for alta, M for modificación and B for baja.
                strTipo = "M"
                strActividad = "Modificación: Grupo, " & txtCve.Text & ", " & txtDesc.Text.Trim & ", Cv:" & strCtoVta
                Registra_seguridad()
                Beep()
            Else
                'Aún no existe el grupo
                bolExisteGpo = True
                ' Values are positional and follow the column order read back in Leer_Grupo:
                ' clave, description, strClaveIns, decCan, then the cost-of-sales flag at ordinal
                ' 4. An empty strClaveIns is sent as NULL, and decCan 0 is sent as '0'.
                strGpo = "INSERT INTO OpeGpo VALUES (" & PreparaStr(txtCve.Text) & "," & PreparaStr(txtDesc.Text) & "," & PreparaStr(strClaveIns) & "," & PreparaStr(decCan) & "," & PreparaStr(strCtoVta) & ")"
                dapGpo.InsertCommand = New SqlClient.SqlCommand(strGpo, cnnBDOpe)
                strDatos = strGpo
                Actualiza_datos()
                strTipo = "A"
                strActividad = "Alta: Grupo, " & txtCve.Text & ", " & txtDesc.Text.Trim & ", Cv:" & strCtoVta
                Registra_seguridad()
                Beep()
            End If

        Catch excError As Exception
            MessageBox.Show(excError.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapGpo.Dispose()
        End Try
        ' The form resets whether or not the save succeeded.
        Proceso_cancelar()
    End Sub
    Private Sub Proceso_cancelar()
        Inicializar_camposTxt()
        'Inhabilita controles
        ActivarInactivar_campos(enmOpc.Inhabilitado)
        txtCve.Enabled = True
        txtCve.Focus()
    End Sub

    Private Sub Proceso_borrar()
        'Borra el registro
        intMensaje = enmMensajes.msgBorra
        Exhibe_mensaje()
        ' MessageBox returns DialogResult, and DialogResult.Yes and MsgBoxResult.Yes share the
        ' value 6, so this comparison holds for a Yes answer.
        If Respuesta = MsgBoxResult.Yes Then
            Try
                strGpo = "DELETE OpeGpo WHERE OpeGpo_Clave = " & PreparaStr(txtCve.Text)
                dapGpo.DeleteCommand = New SqlClient.SqlCommand(strGpo, cnnBDOpe)
                strDatos = strGpo
                ' Each DELETE opens and closes the connection on its own, so the OpeGpo row stays
                ' deleted even if the OpeStk delete fails.
                Actualiza_datos()
                strGpo = "DELETE OpeStk WHERE OpeStk_Gpo = " & PreparaStr(txtCve.Text)
                dapGpo.DeleteCommand = New SqlClient.SqlCommand(strGpo, cnnBDOpe)
                strDatos = strGpo
                Actualiza_datos()
                strTipo = "B"
                strActividad = "Baja: Grupo, " & txtCve.Text & ", " & txtDesc.Text.Trim
                Registra_seguridad()
                Beep()
            Catch excError As Exception
                MessageBox.Show(excError.Message.ToString)
            Finally
                dapGpo.Dispose()
            End Try
        End If
        ' Resets the form whether the user answered Yes or No.
        Proceso_cancelar()
    End Sub
    Private Sub Existe_Grupo()
        Try
            'Inicializa Bandera
            bolExisteGpo = False
            '   Apertura de la base de datos
            cnnBDOpe.ConnectionString = modstrCnnBDOpe
            cnnBDOpe.Open()
            '   Busca el producto por el grupo
            cmdGpo = New SqlClient.SqlCommand(strGpo, cnnBDOpe)
            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDOpe)
            darGpo = cmdGpo.ExecuteReader()
            If darGpo.HasRows Then
                'Ya hay el grupo
                bolExisteGpo = True
            End If
        Catch excError As Exception
            MessageBox.Show(excError.Message.ToString)
        Finally
            '   Cierre de la base de datos
            cmdGpo.Dispose()
            dapGpo.Dispose()
            If darGpo IsNot Nothing Then darGpo.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    Private Sub Actualiza_datos()
        'Esta subrutina sirve para agregar, actualizar o borrar los datos en la base
        Try
            'Se cargan las coneciones a la base de datos
            cnnBDOpe.ConnectionString = modstrCnnBDOpe
            cnnBDOpe.Open()
            'Se carga el comando
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
            ' Errors are not caught here: the caller shows them and skips Registra_seguridad and
            ' Beep when the statement failed.
        Finally
            'Se cierran las conexiones
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Msg_Error()
        ' ValidaDesc reads this array through enmTipoMsg, so entries must keep their positions.
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub
    Private Function ValidaDesc() As Boolean
        'Valida que se haya capturado datos en la caja descripción
        If txtDesc.Text = "" Or Len(txtDesc.Text) = 0 Or Mid(txtDesc.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtDesc, MsgErr(enmTipoMsg.msgRequiereInfo))
            ValidaDesc = False
        Else
            ErrorProv.SetError(txtDesc, "")
            ValidaDesc = True
        End If
    End Function
    Private Function PreparaStr(ByVal strValor As String) As String
        'Esta función prepara los valores tipo string para almacenarlos en la base
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function
    Private Sub Exhibe_mensaje()

        'Esta subrutina sirve para exhibir mensajes
        Select Case intMensaje
            Case enmMensajes.msgBorra
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, _
                MessageBoxIcon.Warning)
            Case enmMensajes.msgRelacion
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, _
                MessageBoxIcon.Warning)
        End Select
    End Sub

    'Opciones para habilitar o inhabilitar controles, tipos de mensaje y errores de captura
    Private Enum enmOpc
        Inhabilitado = 0
        Habilitado = 1
    End Enum
    Private Enum enmMensajes
        msgBorra = 1
        msgRelacion = 2
    End Enum
    Private Enum enmTipoMsg
        msgRequiereInfo = 0
    End Enum
End Class
