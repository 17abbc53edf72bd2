' Declares the controls of a Windows Forms form as Friend WithEvents fields, with no logic of its
' own. Any method in the class whose Handles clause names one of these fields is wired to that
' control's events. Assigning a new control to a field detaches those handlers from the old
' control and attaches them to the new one. Friend access lets any code in the same assembly reach
' each control directly.
Partial Public Class frmDot_Pago
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ToolBarButton raises no Click event of its own, so presses on this button and on the other
    ''' ToolBarButton fields arrive through the owning ToolBar's ButtonClick event, where e.Button
    ''' tells which one was pressed.
    ''' </summary>
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' A ToolBar that uses this list draws each button's picture by looking up that button's
    ''' ImageIndex in this list.
    ''' </summary>
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    ''' <summary>
    ''' ErrorProvider.SetError shows an icon with a message beside a given control, and passing an
    ''' empty string clears it, so one provider can flag several inputs at once.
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
    Friend WithEvents dtpFec As System.Windows.Forms.DateTimePicker
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread every Interval milliseconds while Enabled
    ''' is True, so its handlers may touch controls without Invoke.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    ''' <summary>
    ''' A ContextMenu appears only once it is assigned to a control's ContextMenu property, and each
    ''' MenuItem reports its selection through its own Click event.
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
    ''' Radio buttons that share a container with AutoCheck on are mutually exclusive, and moving
    ''' the selection raises CheckedChanged twice: once on the button being cleared and once on the
    ''' button being set.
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
    ''' CheckedChanged fires both when the user clicks the box and when code assigns Checked.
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
    ''' Although the name starts with txt, this is a Label, so the user cannot type into it and its
    ''' Text changes only when code sets it.
    ''' </summary>
    Friend WithEvents txtIvaRet As System.Windows.Forms.Label

End Class
