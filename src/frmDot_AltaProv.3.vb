Imports System.Data.SqlClient
Imports System.Math
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class frmDot_AltaProv
    Inherits System.Windows.Forms.Form


#Region " Código generado por el Diseñador de Windows Forms "

#End Region

End Class
