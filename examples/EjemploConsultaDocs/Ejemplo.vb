Imports QuaneNix

''' <summary>
''' Ejemplo del llamador del diálogo de documentos por pagar (en Cuentas por pagar, la forma de
''' cheques): fija el proveedor y el importe del cheque, abre el diálogo y lee lo que aplicó.
''' Uso: EjemploConsultaDocs.exe proveedor nombre importe
''' </summary>
Module Ejemplo
    Sub Main(ByVal args() As String)
        'Conexiones y usuario que deja el arranque del sistema
        claseLicenciamiento.Leer_servidor()
        modstrCnnBDSEG = Cadena_Conexion("BDSeg")
        modstrcnnBDCxp = Cadena_Conexion("BDCxp")
        modstrCnnBDDOT = Cadena_Conexion("BDDot_" & modClaveLicencia)
        Dim frmAcceso As New frmDot_Acceso
        frmAcceso.ShowDialog()
        If modPassword <> "True" Then Exit Sub

        modClavePrv = args(0)
        modNomPrv = args(1)
        modDecImp = CDec(args(2))
        Dim frm As New frmDot_ConsultaDocs
        frm.ShowDialog()
        If modBanDoc = "True" Then Console.WriteLine(modConcepto & " (" & modDavDoc.Count & " documentos)")
    End Sub
End Module
