' Partial Windows Forms class holding a form's construction, disposal and control fields.
' Construction runs the base form setup and then InitializeComponent; Dispose releases the shared
' components container before handing off to the base form. The fields give the form's code typed
' access to its status bar panels, picture box, text boxes, group box and check box.
Imports Sutil.IoManager
Imports Sutil.DateManager
Imports Sutil.DataBaseManager
Imports Sutil.StringGridManager
Imports Sutil.StringManager
Imports System.Management



Partial Public Class frmDot_Factura
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The base form must be constructed before InitializeComponent creates the controls, so any
    ''' code that touches these fields belongs after that call.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components container is released only on an explicit dispose; when disposing is
        ' False it is left alone, and the base form is always disposed.
        If disposing Then
            ' components stays Nothing until something assigns it, so the check avoids a null
            ' call.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

#End Region

#Region "Declaraciones"

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls' events, and assigning a new control
    ''' to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents sbpNumeroEmpresa As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpNombreEmpresa As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpNumeroUsuario As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpNombreUsuario As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Conexion As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpServidorAutorizado As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpLicenciaPc As System.Windows.Forms.StatusBarPanel
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents txtVa15 As System.Windows.Forms.TextBox
    Friend WithEvents txtVa10 As System.Windows.Forms.TextBox
    Friend WithEvents txtIva15 As System.Windows.Forms.TextBox
    Friend WithEvents txtIva10 As System.Windows.Forms.TextBox
    Friend WithEvents txtIva0 As System.Windows.Forms.TextBox
    Friend WithEvents txtIvaEx As System.Windows.Forms.TextBox
    Friend WithEvents txtIvaNa15 As System.Windows.Forms.TextBox
    Friend WithEvents txtIvaNa10 As System.Windows.Forms.TextBox
    Friend WithEvents txtIvaNa0 As System.Windows.Forms.TextBox
    Friend WithEvents txtIvaNaEx As System.Windows.Forms.TextBox
    Friend WithEvents txtDed As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents chkFlete As System.Windows.Forms.CheckBox

#End Region



End Class
