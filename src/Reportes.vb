' Documentos de los reportes (sin diseño): cada uno recibe su tabla y sus parámetros.
Public Class cyrGrupos
    Inherits ReportDocument
End Class
''' <summary>
''' cyrDiot and every class below it only inherit ReportDocument and declare no members, so each
''' name gives a caller its own type to create while all behaviour comes from the base class.
''' </summary>
Public Class cyrDiot
    Inherits ReportDocument
End Class
Public Class cyrCec
    Inherits ReportDocument
End Class
Public Class cyrDocs
    Inherits ReportDocument
End Class
Public Class cyrPag
    Inherits ReportDocument
End Class
Public Class cyrDocsCxp
    Inherits ReportDocument
End Class
Public Class cyrCiudades
    Inherits ReportDocument
End Class
Public Class cyrCatSat
    Inherits ReportDocument
End Class
Public Class cyrCatMon
    Inherits ReportDocument
End Class
Public Class cyrProveedores
    Inherits ReportDocument
End Class
Public Class cyrProveedores2
    Inherits ReportDocument
End Class
Public Class cyrCuentas3
    Inherits ReportDocument
End Class
Public Class cyrZonas
    Inherits ReportDocument
End Class
Public Class cyrPaises
    Inherits ReportDocument
End Class
Public Class cyrBancosSat
    Inherits ReportDocument
End Class
''' <summary>
''' cyrRepSeguridad and cyrRepUsuarios, like the rest, add nothing, so every property and method
''' used on them belongs to ReportDocument.
''' </summary>
Public Class cyrRepSeguridad
    Inherits ReportDocument
End Class
Public Class cyrRepUsuarios
    Inherits ReportDocument
End Class
