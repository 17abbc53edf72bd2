' Declares the controls and the class-level state of a Windows Forms form. The form is built from
' labels, plain and custom text boxes, check boxes, combo boxes, group boxes, a data grid, context
' menus and a toolbar. It imports SqlClient for its data readers, along with Crystal Reports
' namespaces. Controls are declared Friend WithEvents so that event handlers in any part of this
' partial class can attach to them with Handles clauses. The fields after the designer region
' mostly come in pairs of a SqlDataReader and a String for its query text. Boolean flags, working
' strings and numeric values follow. Every part of the class can see these fields, and their
' values last between event calls until code overwrites them.
Imports System.Data
Imports System.Data.SqlClient
Imports ClassPrinter.PrintFile
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

Partial Public Class frmDot_AltaProv
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' With WithEvents, assigning a new instance to one of these fields moves its Handles-bound
    ''' handlers to that instance. A control therefore has to be replaced through its field, or its
    ''' events stop reaching the handlers.
    ''' </summary>
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    ''' <summary>
    ''' A single ToolTip component serves every control on the form. Each control's tip text is set
    ''' with SetToolTip, because the controls have no tip property of their own.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    ''' <summary>
    ''' The classic ToolBar raises a single ButtonClick event for all of its buttons. The
    ''' ToolBarButton fields below have no Click event of their own, so a handler tells the buttons
    ''' apart by the Button in the event arguments.
    ''' </summary>
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ttbaSep1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents btbaConsultarClientes As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' ErrorProvider puts an icon beside a control after SetError is called with message text. The
    ''' icon stays until another SetError call clears it, so a control that later passes validation
    ''' needs its error reset explicitly.
    ''' </summary>
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton7 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton8 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton9 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Grabar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton11 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Cancelar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton13 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Borrar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ctxtNombre As ControlTextBoxStringNup.clase_TextBoxStringNup
    ''' <summary>
    ''' A classic ContextMenu appears only on controls whose ContextMenu property points to it. Each
    ''' MenuItem in it raises its own Click event.
    ''' </summary>
    Friend WithEvents cmnuCiu As System.Windows.Forms.ContextMenu
    Friend WithEvents mncCiu As System.Windows.Forms.MenuItem
    Friend WithEvents mncAltaCiudades As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents lblGpo As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtGpo As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents fraSel As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' CheckBox1 to CheckBox10 are ten separate fields rather than an array. Code that treats them
    ''' as a group has to name each one.
    ''' </summary>
    Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents grdSel As System.Windows.Forms.DataGrid
    Friend WithEvents txtPrv As System.Windows.Forms.TextBox
    Friend WithEvents txtDom As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtFol As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtCur As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtEma As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtFax As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtTel As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtCp As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtCiu As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents lblCiu As System.Windows.Forms.Label
    Friend WithEvents txtCol As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtRfc As ControlTextBoxStringNup.clase_TextBoxStringNup
    Friend WithEvents txtNom As ControlTextBoxString.clase_TextBoxString
    ''' <summary>
    ''' The grid applies this table style only when the style's MappingName matches the name of the
    ''' table bound to the grid. Otherwise the grid builds default columns and ignores the column
    ''' styles declared with it.
    ''' </summary>
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Clave As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents cmnuPrv As System.Windows.Forms.ContextMenu
    Friend WithEvents mncPrv As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuGpo As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConGpo As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltGpo As System.Windows.Forms.MenuItem
    Friend WithEvents Seleccion As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    ''' <summary>
    ''' The two combo boxes are independent of each other. A choice is read through SelectedItem or
    ''' SelectedIndex, and SelectedIndex is -1 while nothing is chosen.
    ''' </summary>
    Friend WithEvents cmbTipOpe As System.Windows.Forms.ComboBox
    Friend WithEvents cmbTipTer As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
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
    ''' txtCc1 to txtCc4 and, further down, txtCc1x to txtcc4x are parallel sets of four boxes. Each
    ''' set has its own frames and its own labels: lblMayor and lblSub1 to lblSub3, against
    ''' lblMayorx and lblSub1x to lblSub3x.
    ''' </summary>
    Friend WithEvents txtCc1 As System.Windows.Forms.TextBox
    Friend WithEvents txtCc4 As System.Windows.Forms.TextBox
    Friend WithEvents txtCc3 As System.Windows.Forms.TextBox
    Friend WithEvents txtCc2 As System.Windows.Forms.TextBox
    Friend WithEvents lblMsgBD As System.Windows.Forms.Label
    Friend WithEvents cmnCtaContab As System.Windows.Forms.ContextMenu
    Friend WithEvents mniConCatCta As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton10 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Limpiar As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuAltaCtaContab As System.Windows.Forms.MenuItem
    Friend WithEvents fraCom As System.Windows.Forms.GroupBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    ''' <summary>
    ''' Visual Basic identifiers ignore case, so txtcc2x and txtCc2x name the same field. The mixed
    ''' casing here has no effect on which control is meant.
    ''' </summary>
    Friend WithEvents txtCc1x As System.Windows.Forms.TextBox
    Friend WithEvents txtcc4x As System.Windows.Forms.TextBox
    Friend WithEvents txtcc3x As System.Windows.Forms.TextBox
    Friend WithEvents txtcc2x As System.Windows.Forms.TextBox
    Friend WithEvents fraCom2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblSub3x As System.Windows.Forms.Label
    Friend WithEvents lblSub2x As System.Windows.Forms.Label
    Friend WithEvents lblSub1x As System.Windows.Forms.Label
    Friend WithEvents lblMayorx As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmnuCtaComp As System.Windows.Forms.ContextMenu
    Friend WithEvents mniConCatComp As System.Windows.Forms.MenuItem
    Friend WithEvents fraCtaContabx As System.Windows.Forms.GroupBox
    Friend WithEvents fraCuentaX As System.Windows.Forms.GroupBox
    Friend WithEvents mnuAsgNumPrv As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblZon As System.Windows.Forms.Label
    Friend WithEvents txtZon As System.Windows.Forms.TextBox
    Friend WithEvents cmnuZon As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConZon As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltZon As System.Windows.Forms.MenuItem
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ClaveP As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DescP As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtNomCom As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtDias As System.Windows.Forms.TextBox
    Friend WithEvents txtCre As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    ''' <summary>
    ''' When a ToolBar's ImageList is set to this list, each button picks its picture by ImageIndex.
    ''' Reordering or removing images then changes which picture each button shows.
    ''' </summary>
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents CveC As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DescC As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
#End Region

    'objetos de conexion


    Dim darProveedores As SqlDataReader
    ''' <summary>
    ''' Each reader in this block is paired with a String meant for its SQL text. An open
    ''' SqlDataReader keeps its connection busy until the reader is closed. Unless multiple active
    ''' result sets are enabled, it must be closed before another command runs on that connection.
    ''' </summary>
    Dim strProveedores As String      'String usado para la consulta

    Dim darBanSat As SqlDataReader
    Dim strBanSat As String      'String usado para la consulta

    'objetos de conexion con la bd de prov
    Dim darPrv As SqlDataReader
    Dim strPrv As String

    'objetos de conexion con la bd de zonas
    Dim darZon As SqlDataReader
    Dim strZon As String

    'objetos de conexion con la bd de Ciudades de operacion
    Dim darCiudades As SqlDataReader
    Dim strCiudades As String

    'objetos de conexion con la bd de Pais
    Dim darPais As SqlDataReader
    Dim strPais As String

    'objetos de conexion con la bd de prov
    Dim darIvas As SqlDataReader
    Dim strIvas As String

    'Objeto para consultar de DAT
    Private strDatos As String


    'objetos de conexion con la bd de Sel
    Dim darSel As SqlDataReader
    ''' <summary>
    ''' Like the other class-level fields, this reader and its query string last for the life of the
    ''' form, not of a single method. A reader left open by one method is still open when the next
    ''' one runs.
    ''' </summary>
    Dim strSel As String

    'objetos de conexion con la bd de grupos
    Dim darGpo As SqlDataReader
    Dim strGpo As String

    ''' <summary>
    ''' Reader fields start as Nothing. Calling Close or Read on one that was never assigned throws
    ''' NullReferenceException, so cleanup code should check for Nothing first.
    ''' </summary>
    Dim darMov As SqlDataReader
    Dim strMov As String

    'objetos para conectar con la BD DOT para Leer Folios de una factura
    Dim darFolioF As SqlDataReader
    Dim strFolioF As String                           'el String a utilizar

    'Control de errores
    Dim bolFac As Boolean
    ''' <summary>
    ''' Boolean fields start as False for each new form instance and keep their last value between
    ''' events. A flag set during one operation stays set until code resets it.
    ''' </summary>
    Dim bolExisteRegistro As Boolean            'Código ya existe en la Base de datos
    Dim bolExistePrv As Boolean
    Dim bolExisteBanSat As Boolean
    Dim bolExisteCiudad As Boolean
    Dim intMensaje As Integer                   'Respuesta del mensaje
    ''' <summary>
    ''' Respuesta is typed Object, so any member call or comparison on it is late-bound and resolved
    ''' at run time. That kind of use compiles only with Option Strict Off.
    ''' </summary>
    Dim Respuesta As Object
    Dim bolError As Boolean
    Dim bolExisteGpo As Boolean

    'Variables de carga
    Dim intI As Integer
    ''' <summary>
    ''' At class level, Private and Dim give the same access. strTemporal and strDatos are therefore
    ''' no more hidden than the Dim fields around them.
    ''' </summary>
    Private strTemporal As String
    Dim strGrupo As String

    ''' <summary>
    ''' String fields start as Nothing. The &amp; operator accepts Nothing, but calling a method
    ''' such as Trim or Substring on one of these before it is assigned throws
    ''' NullReferenceException.
    ''' </summary>
    Dim strTipTer As String
    Dim strTipOpe As String
    Dim strClave As String
    Dim strEdo As String
    'Objetos de conexión a Catalogo de Cuentas
    Dim strNomCta As String
    Dim strCtaM123 As String
    Dim strCtaContab As String
    Dim strCtaContabX As String
    Dim strCtaContabY As String
    Dim strDescContab As String
    Dim strDesc As String
    Dim strDescX As String
    Dim strCtaContabAnt As String
    ''' <summary>
    ''' staCnx is a plain String like its neighbours; nothing in its declaration ties it to any
    ''' reader or connection field.
    ''' </summary>
    Dim staCnx As String
    Dim strCtaCompDlls As String
    Dim strCtaCompX As String
    Dim strDescCompDlls As String
    Dim strTabPre As String
    Dim strNac As String
    Dim strClavePais As String
    Dim strCtaCompEuro As String
    Dim strDescCompEuro As String

    ''' <summary>
    ''' These flags sit apart from the darCuenta and darNivInf readers declared below. Reading a row
    ''' does not set them, so code must set each flag itself after a query.
    ''' </summary>
    Dim bolExisteNivInf As Boolean
    Dim bolExisteCnt As Boolean
    Dim bolExisteZon As Boolean
    ''' <summary>
    ''' decDsc and decCre are Decimal, which gives exact base-10 arithmetic without binary rounding.
    ''' For example, 0.1 added three times gives exactly 0.3. Converting non-numeric text into them
    ''' with CDec throws InvalidCastException.
    ''' </summary>
    Dim decDsc As Decimal
    Dim decCre As Decimal
    ''' <summary>
    ''' intDias is an Integer and starts at 0. CInt rounds half to even, so text such as "2.5"
    ''' becomes 2 and "3.5" becomes 4 when stored here.
    ''' </summary>
    Dim intDias As Integer

    'Objetos para consulta en BD de Nombre de Cuenta
    Dim darCuenta As SqlDataReader
    Dim strCuenta As String

    Dim darNivInf As SqlDataReader
    Dim strNivInf As String

    ''' <summary>
    ''' intAut and intJ, like intI above, are fields rather than locals. They start at 0, and a
    ''' value left by one method is still there when another method reads them.
    ''' </summary>
    Dim intAut As Integer
    Dim intJ As Integer


End Class
