Imports System.IO

''' <summary>
''' Carga el logo chico de la empresa (modLogoChico) para exhibirlo en los formularios.
''' Si el archivo no existe, no hay imagen y no hay error.
''' </summary>
Public Class claseExhibeLogo
    Public clase_imgLogo As Image

    Public Sub clase_ExhibeLogo()
        If modLogoChico = "" Then modLogoChico = modPathImag & "\Sierra1x.png"
        clase_imgLogo = Nothing
        Try
            If File.Exists(modLogoChico) Then clase_imgLogo = Image.FromStream(New MemoryStream(File.ReadAllBytes(modLogoChico)))
        Catch excError As Exception
            clase_imgLogo = Nothing
        End Try
    End Sub
End Class
