Imports System.Drawing
Imports System.Windows.Forms
Imports System.Data
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Management


Partial Public Class frmDot_Acceso
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub


    Dim claExhibeLogo As New claseExhibeLogo       'Exhibir logo de la empresa
    'Definición de variables para conexión con el manejador SQL Server
    Dim cnnBDSEG As New SqlConnection
    Dim dapUsuarios As New SqlDataAdapter
    Dim dasUsuarios As New DataSet
    Dim strUsuarios As String
    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    Dim darTemp As SqlDataReader

    'Declaración de variables locales
    Dim strNombre, strPassword As String
    Dim strAutorizaciones As String
    Dim strAnos, strVectorAnos As String
    Dim dapAnos As New SqlDataAdapter

    'Declaración para recorrer vectores
    Dim intI, intJ As Integer
    'Declaración con fines de control
    Dim intMensaje As Integer
    'Declaración de vector para almacenar los mensajes de clave y paswword inválido
    Dim MsgErr(10) As String

    Dim bolError As Boolean

    Dim bolExisteUsuario As Boolean

    Dim strTemporal As String


    Private Sub frmCnt_Acceso_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Asigna logo a pictureboxs
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        'Inicializa valor de esta variable
        modPassword = False

        Msg_Error()
        intI = 0

        'El foco siempre se ubica sobre el control de clave del usuario
        cintClaveUsuario.Focus()

    End Sub

    Private Sub btnAceptar_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        'Valida datos del formulario
        If ValidaCampos() = False Then Exit Sub

        'Llena las variables del usuario
        Leer_usuario()

        'Existe usuario?
        If bolExisteUsuario = True Then

            'Chequea que tenga autorización de acceso al sistema
            If Mid(strAutorizaciones, modSistema, 1) = 1 Then
                'La contraseña proporcionada coincide? (Sí)
                If cstrPassword.Text = strPassword Then
                    modPassword = True

                    'Cierra el formulario
                    Me.Close()

                    Exit Sub
                Else
                    'La contraseña NO coincide

                End If
            Else
                'El usuario no está autorizado para utilizar el sistema, aún cuando la clave del usuario sea la indicada
                intMensaje = 3
                Exhibe_mensaje()
                modPassword = False
                'Cierra el formulario
                Me.Close()
                Exit Sub
            End If

        Else
            'Nº de intentos fallidos
        End If

        Numero_Intentos()

        'Si intI = 3 CIERRA EL FORMULARIO(CON ACCESO DENEGADO)
        'Si intI < 3 EL FOCO SE UBICA EN CONTROL DE LA CONTRASEÑA

        If intI = 3 Then
            'Cierra el formulario
            Me.Close()
        Else
            'Ubica el foco en control de la contraseña
            cstrPassword.Focus()
        End If
    End Sub

    Private Sub Actualiza_Datos()
        'Graba datos en Base de Datos

        Try
            'Establece comunicación con la Base de Datos Externa
            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            cnnBDSEG.Open()

            'Instrucción a ejecutar en SQL
            cmdDatos = New SqlCommand(strDatos, cnnBDSEG)

            'Ejecuta comando SQL
            cmdDatos.ExecuteNonQuery()

        Catch excError As Exception
            'Mensaje de error
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            'Termina de ejecutar comando SQL
            cmdDatos.Dispose()
            'Cierra la conexión con la Base de Datos Externa
            cnnBDSEG.Close()
            cnnBDSEG.Dispose()
        End Try

    End Sub

    Private Sub Leer_usuario()

        strNombre = ""

        'Se conecta con la Base de Datos Externa
        Try
            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            cnnBDSEG.Open()

            '1.- Conexión con la Base de Datos de la Empresa
            'prepara cadena de búsqueda a SQL
            strUsuarios = "SELECT * FROM SegUsuarios " & _
            "WHERE SegUsuarios_ClaveUsuario = @ClaveUsuario"

            cmdDatos = New SqlCommand(strUsuarios, cnnBDSEG)
            cmdDatos.Parameters.AddWithValue("@ClaveUsuario", cintClaveUsuario.Text.ToString.Trim)
            '2.- Instrucción a ejecutar en SQL para lectura

            'A partir de este punto, se empiezan a manejar datos directamente de la Base
            darTemp = cmdDatos.ExecuteReader        'Copia selección de registros a vector de registros

            If darTemp.HasRows = True Then

                If darTemp.Read Then
                    '3.-llenar variables locales para manejo de datos
                    strNombre = darTemp.GetString(2).Trim
                    strPassword = darTemp.GetString(4).Trim
                    strAutorizaciones = darTemp.GetString(6)

                    'Llena las variables generales del usuario
                    modClaveUsuario = cintClaveUsuario.Text
                    modClaveUsuarioAcceso = cintClaveUsuario.Text
                    modNombreUsuario = strNombre
                    modNombreUsuarioAcceso = strNombre

                Else
                    MessageBox.Show("Error al leer registro: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("No existe el usuaro: " & cintClaveUsuario.Text, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch excError As Exception
            'Mensaje de error
            MessageBox.Show(excError.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            'Termina de ejecutar comando SQL
            cmdDatos.Dispose()

            'Finaliza la lectura de registros
            If darTemp IsNot Nothing Then darTemp.Close()

            'Cierra la conexión con la Base de Datos externa
            cnnBDSEG.Close()
            cnnBDSEG.Dispose()
        End Try

        'Indica si el usuario existe y tiene autorización para accesar al sistema...

        If strNombre = "" Then
            bolExisteUsuario = False
        Else
            bolExisteUsuario = True

        End If

    End Sub
    Private Function ValidaCampos() As Boolean
        'Función que revisa que los datos tecleados en el formulario
        'cumplen con los requisitos de contenido

        'Valida el campo de clave de usuario
        If IsNumeric(cintClaveUsuario.Text) = False Then
            Beep()
            ErrorProv.SetError(cintClaveUsuario, MsgErr(2))
            Return False
        Else
            ErrorProv.SetError(cintClaveUsuario, "")
        End If

        Return True

    End Function

    Private Sub Numero_Intentos()

        'Número de intentos
        intI += 1

        'Controla intentos en el acceso
        If intI = 3 Then
            intMensaje = 1
            Exhibe_mensaje()
            modPassword = False
        Else
            intMensaje = 2
            Exhibe_mensaje()
            cstrPassword.Text = ""
        End If

    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        'Función que regresa un dato del tipo String, pero válido
        'para formar parte de una instrucción SQL

        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

    Private Sub Msg_Error()
        'Formación del vector de mensajes de error
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
    End Sub

    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                MessageBox.Show("Clave de acceso inválida, 3 intentos ", "Acceso no autorizado!", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Case 2
                MessageBox.Show("Clave de acceso inválida ", "Clave de acceso!", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Case 3
                MessageBox.Show("Sistema no autorizado ", "Acceso no autorizado!", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Select
    End Sub

End Class
