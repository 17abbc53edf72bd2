Imports System.IO

''' <summary>
''' Lee el servidor SQL y su contraseña (modSvrSql, modPswSql) del archivo de parámetros
''' QuaneNix.ini, que acompaña al programa. No revisa licencias.
''' </summary>
Public Class claseLicenciamiento
    Public Shared Sub Leer_servidor()
        For Each strLinea As String In File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "QuaneNix.ini"))
            If strLinea.StartsWith("Servidor=") Then modSvrSql = strLinea.Substring(9).Trim
            If strLinea.StartsWith("Password=") Then modPswSql = strLinea.Substring(9).Trim
        Next
    End Sub
End Class
