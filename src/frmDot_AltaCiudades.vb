' Maintains a city catalog held in the OpeCiu table. The user types a key (the lookup runs once it
' reaches three characters, or on Enter or Down) or picks one from the search dialog, and the form
' loads that city's name, state and country; the toolbar then saves, cancels or deletes. Each
' lookup sets bolExisteRegistro, which makes a save an UPDATE when a row was found and an INSERT
' otherwise. It then checks OpePrv so that bolExiste can block deleting a city a provider uses.
' All SQL values go through PreparaStr into the shared lstParametros list, which the executing
' routine attaches and then clears, so statements must be built and run one at a time.
Imports System.Data.SqlClient
Public Class frmDot_AltaCiudades
    Inherits System.Windows.Forms.Form
    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDOpe As New SqlConnection()
    Dim cnnBDOpeTrans As New SqlConnection()
    Dim dapCiudades As New SqlDataAdapter()
    Dim darCiudades As SqlDataReader
    Dim cmdCiudades As New SqlCommand()
    Dim strCiudades As String
    Dim dapTrans As New SqlDataAdapter()
    Dim darTrans As SqlDataReader
    Dim cmdTrans As New SqlCommand()
    Dim strTrans As String
    ''' <summary>
    ''' Set by Leer_Trans when at least one OpePrv row references the current key; the delete button
    ''' refuses to delete while it is True.
    ''' </summary>
    Dim bolExiste As Boolean
    Dim cmdDatos As New SqlCommand()
    Dim strDatos As String
    Dim claRegSeg As New claseRegistraSeguridad
    ''' <summary>
    ''' Set by Leer_Ciudad when the key was found in OpeCiu; Proceso_grabar uses it to choose UPDATE
    ''' over INSERT.
    ''' </summary>
    Dim bolExisteRegistro As Boolean
    Dim intMensaje As Integer
    ''' <summary>
    ''' Filled only by Exhibe_mensaje case 1; compared with vbYes, which shares the value 6 with
    ''' DialogResult.Yes.
    ''' </summary>
    Dim Respuesta As Object
    Dim bolError As Boolean
    Dim intI As Integer
    Dim strTemporal As String
    ''' <summary>
    ''' Eleven slots (0 to 10), of which Msg_Error fills 0 through 7.
    ''' </summary>
    Dim MsgErr(10) As String
    Dim lstParametros As New List(Of SqlParameter)

    Private Sub FrmCom_AltaCiudades_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '----------------------------------------------------------------
        'declaraciones y propiedades al inicio del formulario
        '----------------------------------------------------------------
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        modClaveCiudad = ""
        Msg_Error()
        Inicializar_camposTxt()
        ActivarInactivar_controles(False)
        txtClaveCiudad.Focus()
    End Sub
    Private Sub FrmCom_AltaCiudades_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Inicializar_camposTxt()
        txtClaveCiudad.Focus()
    End Sub
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        '----------------------------------------------------------------
        'eventos para la operacion de registros
        '----------------------------------------------------------------
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            ' Toolbar positions 9, 11 and 13 are the ones ActivarInactivar_controles enables and
            ' disables, so they stay unusable until a key has been looked up; any exception
            ' escaping a routine here is caught and discarded.
            Case 1 'consultar ciudades
                Try
                    Proceso_consultarCiudades()
                Catch ex As Exception
                End Try
            Case 9 'grabar
                Try
                    Proceso_grabar()
                Catch ex As Exception
                End Try
            Case 11 'cancelar
                Try
                    Proceso_cancelar()
                Catch ex As Exception
                End Try
            Case 13 'borrar
                ' bolExiste comes from the latest Leer_Trans, so the check reflects the key that
                ' was last read.
                If bolExiste Then
                    MessageBox.Show("No se permite la baja de este registro " & vbCr & txtClaveCiudad.Text & " " & _
                                    cstrNombreCiudad.Text & vbCr & "Ya está asignado a un proveedor. ", "Status", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    Try
                        Proceso_borrar()
                    Catch ex As Exception
                    End Try
                End If
        End Select
    End Sub
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        '----------------------------------------------------------------
        'menu con la opcion de consultar ciudades
        '----------------------------------------------------------------
        Proceso_consultarCiudades()
    End Sub
    Private Sub txtClaveCiudad_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtClaveCiudad.TextChanged
        '----------------------------------------------------------------
        'lee las ciudades
        '----------------------------------------------------------------
        If Len(txtClaveCiudad.Text) = 3 Then
            Proceso_claveCiudad()
            txtClaveCiudad.Enabled = False
        End If
    End Sub
    Private Sub txtClaveCiudad_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtClaveCiudad.KeyDown
        '----------------------------------------------------------------
        'lee la clave de la ciudad
        '---------------------------------------------------------------- 
        If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            Proceso_claveCiudad()
            ' Proceso_claveCiudad rejects an empty key, so the box stays editable in that case;
            ' keys shorter than three characters can still be looked up this way.
            If txtClaveCiudad.Text <> "" Then txtClaveCiudad.Enabled = False
        End If
    End Sub
    Private Sub cstrNombreCiudad_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cstrNombreCiudad.KeyUp
        '-----------------------------------------------------------------------------------------------------------------------------------------
        'evento para cancelar el registro cuando se presiona la tecla escape o movimiento hacia arriba dentro del cuadrotexto de nombre de ciudad
        '-----------------------------------------------------------------------------------------------------------------------------------------
        If e.KeyCode = System.Windows.Forms.Keys.Up Or e.KeyCode = System.Windows.Forms.Keys.Escape Then
            Inicializar_camposTxt()
            ActivarInactivar_controles(False)
            txtClaveCiudad.Enabled = True
            txtClaveCiudad.Focus()
        End If
    End Sub
    Private Sub Proceso_consultarCiudades()
        '-----------------------------------------------
        'Rutina para búsqueda de ciudades
        '----------------------------------------------
        Dim objAyuda As New frmDot_ConsultaCiudades
        ' An empty modClaveCiudad after the dialog closes is taken as no selection, and the form
        ' stays on the key box.
        objAyuda.ShowDialog()
        If modClaveCiudad = "" Then
            txtClaveCiudad.Focus()
            Exit Sub
        Else
            txtClaveCiudad.Text = modClaveCiudad
        End If
        ActivarInactivar_controles(True)
        Leer_Ciudad()
        txtClaveCiudad.Enabled = False
        cstrNombreCiudad.Focus()
        cstrNombreCiudad.Text = cstrNombreCiudad.Text.Trim
        cstrNombreCiudad.SelectAll()
    End Sub
    Private Sub Proceso_grabar()
        '--------------------------------------------------------------------
        'Rutina para grabar registros
        '--------------------------------------------------------------------
        If ValidaCampos() = False Then
            Exit Sub
        End If
        If bolExisteRegistro Then
            Try
                ' PreparaStr is called in textual order, so the names come out as city @p0, state
                ' @p1, country @p2 and key @p3.
                strCiudades = "UPDATE OpeCiu SET OpeCiu_Ciu = " & _
                              PreparaStr(cstrNombreCiudad.Text.Trim) & _
                              " ,OpeCiu_Edo = " & _
                              PreparaStr(cstrNombreEstado.Text.Trim) & _
                              " ,OpeCiu_Pai = " & _
                              PreparaStr(cstrNombrePais.Text.Trim) & _
                              " WHERE OpeCiu_Cve = " & _
                              PreparaStr(txtClaveCiudad.Text.Trim)
                dapCiudades.UpdateCommand = New SqlCommand(strCiudades, cnnBDOpe)
                strDatos = strCiudades
                ' Any failure inside Actualiza_datos jumps to the Catch, so the audit values below
                ' are set and Registra_seguridad runs only after the statement succeeded.
                Actualiza_datos()
                modClaveCiudad = txtClaveCiudad.Text
                strTipo = "M"
                strActividad = "Modificación: Ciudad, " & txtClaveCiudad.Text & ", " & cstrNombreCiudad.Text & ", " & _
                cstrNombrePais.Text
                Registra_seguridad()
                Beep()
            Catch Exc As Exception
                MessageBox.Show("Error al modificar ciudades:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapCiudades.Dispose()
            End Try
        Else
            Try
                ' With no column list, the values follow the table's column order: key @p0, city
                ' @p1, state @p2, country @p3. This is the same order Leer_Ciudad reads by index.
                strCiudades = "INSERT INTO OpeCiu VALUES (" & _
                              PreparaStr(txtClaveCiudad.Text.Trim) & "," & _
                              PreparaStr(cstrNombreCiudad.Text.Trim) & "," & _
                              PreparaStr(cstrNombreEstado.Text.Trim) & "," & _
                              PreparaStr(cstrNombrePais.Text.Trim) & ")"
                dapCiudades.InsertCommand = New SqlCommand(strCiudades, cnnBDOpe)
                strDatos = strCiudades
                Actualiza_datos()
                modClaveCiudad = txtClaveCiudad.Text
                strTipo = "A"
                strActividad = "Alta: Ciudad, " & txtClaveCiudad.Text & ", " & cstrNombreCiudad.Text
                Registra_seguridad()
                Beep()
            Catch Exc As Exception
                MessageBox.Show("Error al insertar ciudad: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapCiudades.Dispose()
            End Try
        End If
        ' The form resets whether the save succeeded or failed.
        Inicializar_camposTxt()
        ActivarInactivar_controles(False)
        txtClaveCiudad.Enabled = True
        txtClaveCiudad.Focus()
    End Sub
    Private Sub Proceso_cancelar()
        '------------------------------------------
        'rutina para cancelar el proceso
        '-----------------------------------------
        Inicializar_camposTxt()
        ActivarInactivar_controles(False)
        txtClaveCiudad.Enabled = True
        txtClaveCiudad.Focus()
    End Sub
    Private Sub Proceso_borrar()
        '---------------------------------------------
        'eliminar registro en la BD
        '---------------------------------------------
        intMensaje = 1
        Exhibe_mensaje()
        If Respuesta = vbYes Then
            Try
                strCiudades = "DELETE OpeCiu WHERE OpeCiu_Cve = " & PreparaStr(txtClaveCiudad.Text.Trim)
                dapCiudades.DeleteCommand = New System.Data.SqlClient.SqlCommand(strCiudades, cnnBDOpe)
                strDatos = strCiudades
                Actualiza_datos()
                strTipo = "B"
                strActividad = "Baja: Ciudad, " & txtClaveCiudad.Text & ", " & cstrNombreCiudad.Text & _
                      ", " & cstrNombrePais.Text
                Registra_seguridad()
                Beep()
            Catch Exce As Exception
                MessageBox.Show("Error al borrar ciudad:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapCiudades.Dispose()
            End Try
        End If
        Inicializar_camposTxt()
        ActivarInactivar_controles(False)
        txtClaveCiudad.Enabled = True
        txtClaveCiudad.Focus()
        Exit Sub
    End Sub
    ''' <summary>
    ''' Shared by the TextChanged and KeyDown handlers: it validates a non-empty key, enables the
    ''' edit fields and toolbar buttons, then loads the data.
    ''' </summary>
    Private Sub Proceso_claveCiudad()
        If Valida_ClaveCiudad() = False Then
            Exit Sub
        End If
        ActivarInactivar_controles(True)
        Leer_Ciudad()
    End Sub
    Private Sub Leer_Ciudad()
        '-------------------------------------------
        'Lee datos de la ciudad
        '-------------------------------------------
        Try
            ' Reset first so that a missing key or a query error leaves the form in insert mode.
            bolExisteRegistro = False
            ' The shared connection is closed and disposed after every use, so its connection
            ' string is assigned again before each Open.
            cnnBDOpe.ConnectionString = modstrCnnBDOpe
            cnnBDOpe.Open()
            strCiudades = "SELECT * FROM OpeCiu WHERE OpeCiu_Cve = " & PreparaStr(txtClaveCiudad.Text.Trim)
            cmdCiudades = New SqlCommand(strCiudades, cnnBDOpe)
            cmdCiudades.Parameters.AddRange(lstParametros.ToArray)
            dapCiudades.SelectCommand = New SqlCommand(strCiudades, cnnBDOpe)
            darCiudades = cmdCiudades.ExecuteReader
            If darCiudades.HasRows Then
                If darCiudades.Read Then
                    ' Each column is read in its own Try, so a NULL value (which GetString cannot
                    ' return) blanks only that field. Indexes 1 to 3 assume the column order key,
                    ' city, state, country.
                    Try
                        cstrNombreCiudad.Text = darCiudades.GetString(1).Trim
                    Catch ex As Exception
                        cstrNombreCiudad.Text = ""
                    End Try
                    Try
                        cstrNombreEstado.Text = darCiudades.GetString(2).Trim
                    Catch exc As Exception
                        cstrNombreEstado.Text = ""
                    End Try
                    Try
                        cstrNombrePais.Text = darCiudades.GetString(3).Trim
                    Catch exc As Exception
                        cstrNombrePais.Text = ""
                    End Try
                    bolExisteRegistro = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            lstParametros.Clear()
            cmdCiudades.Dispose()
            dapCiudades.Dispose()
            If darCiudades IsNot Nothing Then darCiudades.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
        ' Runs even when the read failed, so bolExiste is always refreshed for the current key.
        Leer_Trans()
    End Sub
    ''' <summary>
    ''' Runs strDatos with whatever PreparaStr queued in lstParametros. It has no Catch, so errors
    ''' reach the caller's handler, while the Finally still clears the parameters and releases the
    ''' connection.
    ''' </summary>
    Private Sub Actualiza_datos()
        '---------------------------------------------
        'actualiza datos en las tablas de la BD
        '---------------------------------------------
        Try
            cnnBDOpe.ConnectionString = modstrCnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.Parameters.AddRange(lstParametros.ToArray)
            cmdDatos.ExecuteNonQuery()
        Finally
            lstParametros.Clear()
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Toolbar items 9, 11 and 13 are save, cancel and delete; the search button at index 1 stays
    ''' enabled.
    ''' </summary>
    Private Sub ActivarInactivar_controles(ByVal bolValor As Boolean)
        '----------------------------------
        'activa o inactiva el control
        '----------------------------------
        cstrNombreCiudad.Enabled = bolValor
        cstrNombreEstado.Enabled = bolValor
        cstrNombrePais.Enabled = bolValor
        tbaPrincipal.Buttons.Item(9).Enabled = bolValor
        tbaPrincipal.Buttons.Item(11).Enabled = bolValor
        tbaPrincipal.Buttons.Item(13).Enabled = bolValor
    End Sub
    Private Sub Inicializar_camposTxt()
        txtClaveCiudad.Clear()
        cstrNombreCiudad.Clear()
        cstrNombreEstado.Clear()
        cstrNombrePais.Clear()
    End Sub
    Private Function PreparaStr(ByVal strValor As String) As String
        Dim strNombre As String = "@p" & lstParametros.Count
        If strValor.Trim = "" Then
            lstParametros.Add(New SqlParameter(strNombre, DBNull.Value))
        Else
            lstParametros.Add(New SqlParameter(strNombre, strValor.Trim))
        End If
        Return strNombre
    End Function
    Private Function ValidaCampos() As Boolean
        If cstrNombreCiudad.Text = "" Then
            Beep()
            ErrorProv.SetError(cstrNombreCiudad, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(cstrNombreCiudad, "")
            Return True
        End If
    End Function
    Private Function Valida_ClaveCiudad() As Boolean
        If txtClaveCiudad.Text = "" Then
            Beep()
            ErrorProv.SetError(txtClaveCiudad, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(txtClaveCiudad, "")
            Return True
        End If
    End Function
    ''' <summary>
    ''' Checks the city name but attaches MsgErr(6) to the key box rather than to the name field.
    ''' </summary>
    Private Function Valida_RegistroCiudad() As Boolean
        'valida la alta del registro
        If cstrNombreCiudad.Text = "" Then
            Beep()
            ErrorProv.SetError(txtClaveCiudad, (MsgErr(6)))
            Return False
        Else
            ErrorProv.SetError(txtClaveCiudad, "")
            Return True
        End If
    End Function
    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub
    ''' <summary>
    ''' Message 1 asks for delete confirmation and stores the answer in Respuesta; message 2 only
    ''' informs and leaves Respuesta unchanged.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub
    Private Sub Leer_Trans()
        '-------------------------------------------
        'Verifica si la ciudad está asignada a un proveedor
        '-------------------------------------------
        Try
            ' Starts at False, so a query error allows deletion instead of blocking it.
            bolExiste = False
            ' Uses its own connection object, separate from cnnBDOpe, which Leer_Ciudad has just
            ' disposed.
            cnnBDOpeTrans.ConnectionString = modstrCnnBDOpe
            cnnBDOpeTrans.Open()
            strTrans = "SELECT * FROM OpePrv WHERE OpePrv_Ciu = " & PreparaStr(txtClaveCiudad.Text.Trim)
            cmdTrans = New SqlCommand(strTrans, cnnBDOpeTrans)
            cmdTrans.Parameters.AddRange(lstParametros.ToArray)
            darTrans = cmdTrans.ExecuteReader
            ' Only the presence of a row matters here; its contents are never read.
            bolExiste = darTrans.HasRows
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            lstParametros.Clear()
            cmdTrans.Dispose()
            If darTrans IsNot Nothing Then darTrans.Close()
            cnnBDOpeTrans.Close()
            cnnBDOpeTrans.Dispose()
        End Try
    End Sub
End Class
