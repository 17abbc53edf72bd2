' Declares the form's controls as WithEvents fields of the partial class frmDot_Pago, so that
' Handles clauses anywhere in the class can bind to their events.
#Region "Importaciones"

Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

#End Region

Partial Public Class frmDot_Pago
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Assigning a new control to any WithEvents field detaches its Handles-bound handlers from the
    ''' old instance and attaches them to the new one.
    ''' </summary>
    Friend WithEvents txtFac As System.Windows.Forms.TextBox
    Friend WithEvents txtTot As System.Windows.Forms.TextBox
    Friend WithEvents chkHon As System.Windows.Forms.CheckBox
    Friend WithEvents sbaPrincipal As System.Windows.Forms.StatusBar
    ''' <summary>
    ''' A StatusBarPanel appears only once it is added to a StatusBar's Panels collection, and only
    ''' while that StatusBar's ShowPanels is True.
    ''' </summary>
    Friend WithEvents sbpNumeroEmpresa As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpNombreEmpresa As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpNumeroUsuario As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpNombreUsuario As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Conexion As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpServidorAutorizado As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpLicenciaPc As System.Windows.Forms.StatusBarPanel
    Friend WithEvents lblCom As System.Windows.Forms.Label
    Friend WithEvents txtDed As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The Va, Iva and IvaNa text boxes form three matching groups, each with the suffixes 15, 10,
    ''' 0 and Ex.
    ''' </summary>
    Friend WithEvents txtVa15 As System.Windows.Forms.TextBox
    Friend WithEvents txtVa10 As System.Windows.Forms.TextBox
    Friend WithEvents txtVa0 As System.Windows.Forms.TextBox
    Friend WithEvents txtVaEx As System.Windows.Forms.TextBox
    Friend WithEvents txtIva15 As System.Windows.Forms.TextBox
    Friend WithEvents txtIva10 As System.Windows.Forms.TextBox
    Friend WithEvents txtIva0 As System.Windows.Forms.TextBox
    Friend WithEvents txtIvaEx As System.Windows.Forms.TextBox
    Friend WithEvents txtIvaNa15 As System.Windows.Forms.TextBox
    Friend WithEvents txtIvaNa10 As System.Windows.Forms.TextBox
    Friend WithEvents txtIvaNa0 As System.Windows.Forms.TextBox
    Friend WithEvents txtIvaNaEx As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox

End Class
