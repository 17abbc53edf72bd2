' Declares, as Friend WithEvents fields, the controls of a Windows Forms form: toolbar buttons,
' text boxes, combo boxes, labels, group boxes, radio buttons, a date picker, timers, context
' menus, picture boxes, a check box, an error provider, a tooltip and a decimal text box control.
' Friend makes each control reachable from anywhere in the assembly, and WithEvents lets any
' Handles clause in the class bind to its events. Option Strict Off allows late binding and
' implicit narrowing conversions throughout this file.
Option Strict Off
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Partial Public Class frmDot_ManModPagos
    Inherits System.Windows.Forms.Form
#Region " Código generado por el Diseñador de Windows Forms "
    ''' <summary>
    ''' A ToolBarButton raises no click event of its own; its ToolBar reports clicks through
    ''' ButtonClick and passes the pressed button in e.Button, so code tells the buttons apart by
    ''' comparing e.Button with these fields.
    ''' </summary>
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' One ToolTip component serves any number of controls, each given its text through SetToolTip.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' ErrorProvider.SetError with a message puts a blinking error icon beside the given control,
    ''' which shows that message as its tooltip.
    ''' </summary>
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPrv As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents fraCtaContab As System.Windows.Forms.GroupBox
    Friend WithEvents fraCta2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblSub3 As System.Windows.Forms.Label
    Friend WithEvents lblSub2 As System.Windows.Forms.Label
    Friend WithEvents lblSub1 As System.Windows.Forms.Label
    Friend WithEvents lblMayor As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents fraCta As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents fraCuenta As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' These four text boxes are numbered 1 to 4 in the order they are declared, not in the order
    ''' of their numbers.
    ''' </summary>
    Friend WithEvents txtCc1 As System.Windows.Forms.TextBox
    Friend WithEvents txtCc4 As System.Windows.Forms.TextBox
    Friend WithEvents txtCc3 As System.Windows.Forms.TextBox
    Friend WithEvents txtCc2 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbTipOpe As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbTipTer As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblIva0 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblIva1 As System.Windows.Forms.Label
    Friend WithEvents lblIva2 As System.Windows.Forms.Label
    Friend WithEvents lblIva3 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    ''' <summary>
    ''' A DateTimePicker always holds a date in Value, so reading it never yields Nothing.
    ''' </summary>
    Friend WithEvents dtpFec As System.Windows.Forms.DateTimePicker
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, only while Enabled is True, so its
    ''' handler can change controls directly.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    ''' <summary>
    ''' A ContextMenu appears only once it is assigned to a control's ContextMenu property, and each
    ''' MenuItem reports its selection through Click.
    ''' </summary>
    Friend WithEvents cmnuPrv As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuPrv As System.Windows.Forms.MenuItem
    Friend WithEvents Grabar As System.Windows.Forms.ToolBarButton
    Friend WithEvents Cancelar As System.Windows.Forms.ToolBarButton
    Friend WithEvents Borrar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblNomPrv As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents lblRfc As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents mnuAltProv As System.Windows.Forms.MenuItem
    Friend WithEvents lblMsgBD As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Clase_TextBoxDecimal2 As ControlTextBoxDecimal.clase_TextBoxDecimal
    ''' <summary>
    ''' Radio buttons in the same container are mutually exclusive without extra code, and
    ''' CheckedChanged fires for both the button being cleared and the one being set.
    ''' </summary>
    Friend WithEvents rad2 As System.Windows.Forms.RadioButton
    Friend WithEvents rad1 As System.Windows.Forms.RadioButton
    Friend WithEvents rad3 As System.Windows.Forms.RadioButton
    Friend WithEvents rad4 As System.Windows.Forms.RadioButton
    Friend WithEvents lblTotVa As System.Windows.Forms.Label
    Friend WithEvents lblTotIva As System.Windows.Forms.Label
    Friend WithEvents lblTotIvaNa As System.Windows.Forms.Label
    Friend WithEvents lblIvaTra As System.Windows.Forms.Label
    Friend WithEvents lblTotTot As System.Windows.Forms.Label
    Friend WithEvents lblOtrRet As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents cmnuDoc As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConDoc As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltDoc As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' CheckBox.CheckedChanged fires on every change of Checked, whether the user clicks it or code
    ''' assigns it.
    ''' </summary>
    Friend WithEvents chkDev As System.Windows.Forms.CheckBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblPoliza As System.Windows.Forms.Label
    Friend WithEvents fraPorc As System.Windows.Forms.GroupBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents lblImp As System.Windows.Forms.Label
    Friend WithEvents lblPag As System.Windows.Forms.Label
    Friend WithEvents lblSal As System.Windows.Forms.Label
    ''' <summary>
    ''' txtIvaRet is declared as a Label despite its prefix, so it displays text but accepts no
    ''' typing, and it has no TextChanged from user input.
    ''' </summary>
    Friend WithEvents txtIvaRet As System.Windows.Forms.Label
#End Region

End Class
