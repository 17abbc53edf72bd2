''' <summary>
''' Graba un renglón de la bitácora de seguridad (DotSeguridad, BDDot) con la fecha y la hora.
''' </summary>
Public Class claseRegistraSeguridad
    ''' <summary>
    ''' All four fields must be set before Registra_Seguridad runs, since each is sent as a
    ''' parameter as it stands and none is checked here.
    ''' </summary>
    Public NumeroUsuario, NombreUsuario, Tipo, Actividad As String

    Public Sub Registra_Seguridad()
        Dim cnnBDDot As New SqlConnection(modstrCnnBDDOT)
        Dim cmdDatos As New SqlCommand("INSERT INTO DotSeguridad (DotSeguridad_NumeroUsuario, DotSeguridad_NombreUsuario, DotSeguridad_Fecha, DotSeguridad_Hora, DotSeguridad_Tipo, DotSeguridad_Actividad) " & _
                                       "VALUES (@Usuario, @Nombre, @Fecha, @Hora, @Tipo, @Actividad)", cnnBDDot)
        Try
            cmdDatos.Parameters.AddWithValue("@Usuario", NumeroUsuario)
            cmdDatos.Parameters.AddWithValue("@Nombre", NombreUsuario)
            ' The date goes as eight-digit text, year then month then day, and the time as 24-hour
            ' text from a second clock reading.
            cmdDatos.Parameters.AddWithValue("@Fecha", Today.ToString("yyyyMMdd"))
            cmdDatos.Parameters.AddWithValue("@Hora", Now.ToString("HH:mm:ss"))
            cmdDatos.Parameters.AddWithValue("@Tipo", Tipo)
            cmdDatos.Parameters.AddWithValue("@Actividad", Actividad)
            cnnBDDot.Open()
            cmdDatos.ExecuteNonQuery()
        Catch excError As Exception
            ' A failure is shown and not raised, so the caller cannot tell whether the row was
            ' written.
            MessageBox.Show("Error al registrar seguridad: " & excError.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Finally runs after success and failure alike, releasing the command and closing the
            ' connection opened in Try.
            cmdDatos.Dispose()
            cnnBDDot.Close()
        End Try
    End Sub
End Class
