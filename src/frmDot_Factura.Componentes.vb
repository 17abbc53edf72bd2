Partial Public Class frmDot_Factura
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDot_Factura))
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.Grabar = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.Borrar = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
        Me.Cancelar = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.Imprimir = New System.Windows.Forms.ToolBarButton
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtPrv = New System.Windows.Forms.TextBox
        Me.cmnuPrv = New System.Windows.Forms.ContextMenu
        Me.mnuPrv = New System.Windows.Forms.MenuItem
        Me.mnuAltProv = New System.Windows.Forms.MenuItem
        Me.lblSub3 = New System.Windows.Forms.Label
        Me.lblSub2 = New System.Windows.Forms.Label
        Me.lblSub1 = New System.Windows.Forms.Label
        Me.lblMayor = New System.Windows.Forms.Label
        Me.txtCc1 = New System.Windows.Forms.TextBox
        Me.txtCc4 = New System.Windows.Forms.TextBox
        Me.txtCc3 = New System.Windows.Forms.TextBox
        Me.txtCc2 = New System.Windows.Forms.TextBox
        Me.cmbTipOpe = New System.Windows.Forms.ComboBox
        Me.cmbTipTer = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblTotVa = New System.Windows.Forms.Label
        Me.lblTotIva = New System.Windows.Forms.Label
        Me.lblTotIvaNa = New System.Windows.Forms.Label
        Me.lblIvaTra = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.lblTotTot = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.dtpFec = New System.Windows.Forms.DateTimePicker
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.lblNomPrv = New System.Windows.Forms.Label
        Me.lblOtrRet = New System.Windows.Forms.Label
        Me.lblRfc = New System.Windows.Forms.Label
        Me.lblMsgBD = New System.Windows.Forms.Label
        Me.txtIvaRet = New System.Windows.Forms.Label
        Me.txtTot = New System.Windows.Forms.TextBox
        Me.txtFac = New System.Windows.Forms.TextBox
        Me.cmnuDoc = New System.Windows.Forms.ContextMenu
        Me.mnuConDoc = New System.Windows.Forms.MenuItem
        Me.lblCom = New System.Windows.Forms.Label
        Me.txtVa0 = New System.Windows.Forms.TextBox
        Me.txtVaEx = New System.Windows.Forms.TextBox
        Me.txtVa15 = New System.Windows.Forms.TextBox
        Me.txtVa10 = New System.Windows.Forms.TextBox
        Me.txtIva15 = New System.Windows.Forms.TextBox
        Me.txtIva0 = New System.Windows.Forms.TextBox
        Me.txtIvaEx = New System.Windows.Forms.TextBox
        Me.txtIvaNa15 = New System.Windows.Forms.TextBox
        Me.txtIvaNa10 = New System.Windows.Forms.TextBox
        Me.txtIvaNa0 = New System.Windows.Forms.TextBox
        Me.txtIvaNaEx = New System.Windows.Forms.TextBox
        Me.txtDed = New System.Windows.Forms.TextBox
        Me.chkFlete = New System.Windows.Forms.CheckBox
        Me.txtIva10 = New System.Windows.Forms.TextBox
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.lblIva3 = New System.Windows.Forms.Label
        Me.lblIva2 = New System.Windows.Forms.Label
        Me.lblIva1 = New System.Windows.Forms.Label
        Me.lblIva0 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.chkHon = New System.Windows.Forms.CheckBox
        Me.fraCtaContab = New System.Windows.Forms.GroupBox
        Me.fraCta2 = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.fraCta = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.fraCuenta = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.rad4 = New System.Windows.Forms.RadioButton
        Me.rad3 = New System.Windows.Forms.RadioButton
        Me.rad2 = New System.Windows.Forms.RadioButton
        Me.rad1 = New System.Windows.Forms.RadioButton
        Me.Clase_TextBoxDecimal2 = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.sbaPrincipal = New System.Windows.Forms.StatusBar
        Me.sbpNumeroEmpresa = New System.Windows.Forms.StatusBarPanel
        Me.sbpNombreEmpresa = New System.Windows.Forms.StatusBarPanel
        Me.sbpNumeroUsuario = New System.Windows.Forms.StatusBarPanel
        Me.sbpNombreUsuario = New System.Windows.Forms.StatusBarPanel
        Me.Conexion = New System.Windows.Forms.StatusBarPanel
        Me.sbpServidorAutorizado = New System.Windows.Forms.StatusBarPanel
        Me.sbpLicenciaPc = New System.Windows.Forms.StatusBarPanel
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.fraCtaContab.SuspendLayout()
        Me.fraCta2.SuspendLayout()
        Me.fraCta.SuspendLayout()
        Me.fraCuenta.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpNumeroEmpresa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpNombreEmpresa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpNumeroUsuario, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpNombreUsuario, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Conexion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpServidorAutorizado, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpLicenciaPc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton3, Me.Grabar, Me.ToolBarButton4, Me.Borrar, Me.ToolBarButton5, Me.Cancelar, Me.ToolBarButton2, Me.Imprimir})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(990, 28)
        Me.tbaPrincipal.TabIndex = 65
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Grabar
        '
        Me.Grabar.ImageIndex = 16
        Me.Grabar.Name = "Grabar"
        Me.Grabar.ToolTipText = "Grabar"
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.Name = "ToolBarButton4"
        Me.ToolBarButton4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Borrar
        '
        Me.Borrar.ImageIndex = 17
        Me.Borrar.Name = "Borrar"
        Me.Borrar.ToolTipText = "Borrar"
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.Name = "ToolBarButton5"
        Me.ToolBarButton5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Cancelar
        '
        Me.Cancelar.ImageIndex = 15
        Me.Cancelar.Name = "Cancelar"
        Me.Cancelar.ToolTipText = "Cancelar"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Imprimir
        '
        Me.Imprimir.ImageIndex = 1
        Me.Imprimir.Name = "Imprimir"
        Me.Imprimir.ToolTipText = "Imprimir"
        Me.Imprimir.Visible = False
        '
        'imlToolBar
        '
        Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
        '
        'txtPrv
        '
        Me.txtPrv.ContextMenu = Me.cmnuPrv
        Me.txtPrv.Location = New System.Drawing.Point(80, 16)
        Me.txtPrv.MaxLength = 5
        Me.txtPrv.Name = "txtPrv"
        Me.txtPrv.Size = New System.Drawing.Size(40, 20)
        Me.txtPrv.TabIndex = 0
        Me.txtPrv.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPrv, "Clic derecho para consultar proveedores")
        '
        'cmnuPrv
        '
        Me.cmnuPrv.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPrv, Me.mnuAltProv})
        '
        'mnuPrv
        '
        Me.mnuPrv.Index = 0
        Me.mnuPrv.Text = "&Consultar proveedores"
        '
        'mnuAltProv
        '
        Me.mnuAltProv.Index = 1
        Me.mnuAltProv.Text = "&Alta de proveedores"
        '
        'lblSub3
        '
        Me.lblSub3.AutoSize = True
        Me.lblSub3.ForeColor = System.Drawing.Color.Red
        Me.lblSub3.Location = New System.Drawing.Point(16, 57)
        Me.lblSub3.Name = "lblSub3"
        Me.lblSub3.Size = New System.Drawing.Size(59, 13)
        Me.lblSub3.TabIndex = 64
        Me.lblSub3.Text = "BANAMEX"
        Me.lblSub3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSub3, "Sub Cuenta 3")
        '
        'lblSub2
        '
        Me.lblSub2.AutoSize = True
        Me.lblSub2.ForeColor = System.Drawing.Color.Green
        Me.lblSub2.Location = New System.Drawing.Point(16, 41)
        Me.lblSub2.Name = "lblSub2"
        Me.lblSub2.Size = New System.Drawing.Size(111, 13)
        Me.lblSub2.TabIndex = 63
        Me.lblSub2.Text = "MONEDA NACIONAL"
        Me.lblSub2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSub2, "Sub Cuenta 2")
        '
        'lblSub1
        '
        Me.lblSub1.AutoSize = True
        Me.lblSub1.ForeColor = System.Drawing.Color.Blue
        Me.lblSub1.Location = New System.Drawing.Point(16, 25)
        Me.lblSub1.Name = "lblSub1"
        Me.lblSub1.Size = New System.Drawing.Size(48, 13)
        Me.lblSub1.TabIndex = 62
        Me.lblSub1.Text = "MATRIZ"
        Me.lblSub1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSub1, "Sub Cuenta 1")
        '
        'lblMayor
        '
        Me.lblMayor.AutoSize = True
        Me.lblMayor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMayor.ForeColor = System.Drawing.Color.DarkOrange
        Me.lblMayor.Location = New System.Drawing.Point(16, 11)
        Me.lblMayor.Name = "lblMayor"
        Me.lblMayor.Size = New System.Drawing.Size(57, 13)
        Me.lblMayor.TabIndex = 61
        Me.lblMayor.Text = "BANCOS"
        Me.lblMayor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblMayor, "Cuenta de Mayor")
        '
        'txtCc1
        '
        Me.txtCc1.Location = New System.Drawing.Point(8, 8)
        Me.txtCc1.MaxLength = 4
        Me.txtCc1.Name = "txtCc1"
        Me.txtCc1.Size = New System.Drawing.Size(32, 20)
        Me.txtCc1.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtCc1, "Clic derecho para consultar cuentas")
        '
        'txtCc4
        '
        Me.txtCc4.Location = New System.Drawing.Point(104, 8)
        Me.txtCc4.MaxLength = 4
        Me.txtCc4.Name = "txtCc4"
        Me.txtCc4.Size = New System.Drawing.Size(32, 20)
        Me.txtCc4.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtCc4, "SubCuenta3")
        '
        'txtCc3
        '
        Me.txtCc3.Location = New System.Drawing.Point(72, 8)
        Me.txtCc3.MaxLength = 4
        Me.txtCc3.Name = "txtCc3"
        Me.txtCc3.Size = New System.Drawing.Size(32, 20)
        Me.txtCc3.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtCc3, "SubCuenta2")
        '
        'txtCc2
        '
        Me.txtCc2.Location = New System.Drawing.Point(40, 8)
        Me.txtCc2.MaxLength = 4
        Me.txtCc2.Name = "txtCc2"
        Me.txtCc2.Size = New System.Drawing.Size(32, 20)
        Me.txtCc2.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtCc2, "SubCuenta1")
        '
        'cmbTipOpe
        '
        Me.cmbTipOpe.Items.AddRange(New Object() {"03 Prestacion de Servicios Profesionales", "06 Arrendamiento de inmuebles", "85 Otros"})
        Me.cmbTipOpe.Location = New System.Drawing.Point(200, 32)
        Me.cmbTipOpe.Name = "cmbTipOpe"
        Me.cmbTipOpe.Size = New System.Drawing.Size(216, 21)
        Me.cmbTipOpe.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cmbTipOpe, "Tipo de operación para DIOT")
        '
        'cmbTipTer
        '
        Me.cmbTipTer.Items.AddRange(New Object() {"04 Proveedor Nacional", "05 Proveedor Extanjero", "15 Proveedor Global"})
        Me.cmbTipTer.Location = New System.Drawing.Point(48, 32)
        Me.cmbTipTer.Name = "cmbTipTer"
        Me.cmbTipTer.Size = New System.Drawing.Size(144, 21)
        Me.cmbTipTer.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbTipTer, "Tipo de tercero para DIOT")
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 20)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Valor de los actos"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label1, "Valor de los actos")
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(8, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 20)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "IVA acreditable"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label3, "IVA acreditable")
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(8, 72)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 20)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "IVA no acreditable"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label4, "acreditable")
        '
        'lblTotVa
        '
        Me.lblTotVa.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotVa.Location = New System.Drawing.Point(432, 24)
        Me.lblTotVa.Name = "lblTotVa"
        Me.lblTotVa.Size = New System.Drawing.Size(80, 20)
        Me.lblTotVa.TabIndex = 15
        Me.lblTotVa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblTotVa, "Valor de los actos")
        '
        'lblTotIva
        '
        Me.lblTotIva.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotIva.Location = New System.Drawing.Point(432, 48)
        Me.lblTotIva.Name = "lblTotIva"
        Me.lblTotIva.Size = New System.Drawing.Size(80, 20)
        Me.lblTotIva.TabIndex = 20
        Me.lblTotIva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblTotIva, "IVA acreditable")
        '
        'lblTotIvaNa
        '
        Me.lblTotIvaNa.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotIvaNa.Location = New System.Drawing.Point(432, 72)
        Me.lblTotIvaNa.Name = "lblTotIvaNa"
        Me.lblTotIvaNa.Size = New System.Drawing.Size(80, 20)
        Me.lblTotIvaNa.TabIndex = 25
        Me.lblTotIvaNa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblTotIvaNa, "IVA no acreditable")
        '
        'lblIvaTra
        '
        Me.lblIvaTra.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIvaTra.Location = New System.Drawing.Point(432, 96)
        Me.lblIvaTra.Name = "lblIvaTra"
        Me.lblIvaTra.Size = New System.Drawing.Size(80, 20)
        Me.lblIvaTra.TabIndex = 26
        Me.lblIvaTra.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblIvaTra, "IVA Trasladado")
        '
        'Label20
        '
        Me.Label20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label20.Location = New System.Drawing.Point(336, 96)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(96, 20)
        Me.Label20.TabIndex = 27
        Me.Label20.Text = "IVA Trasladado"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label20, "IVA Trasladado")
        '
        'Label22
        '
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label22.Location = New System.Drawing.Point(336, 120)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(96, 20)
        Me.Label22.TabIndex = 28
        Me.Label22.Text = "- IVA Retenido"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label22, "IVA Retenido")
        '
        'Label23
        '
        Me.Label23.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label23.Location = New System.Drawing.Point(336, 144)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(96, 20)
        Me.Label23.TabIndex = 29
        Me.Label23.Text = "- ISR Retenido"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label23, "ISR Retenido")
        '
        'lblTotTot
        '
        Me.lblTotTot.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotTot.ForeColor = System.Drawing.Color.Blue
        Me.lblTotTot.Location = New System.Drawing.Point(432, 168)
        Me.lblTotTot.Name = "lblTotTot"
        Me.lblTotTot.Size = New System.Drawing.Size(80, 20)
        Me.lblTotTot.TabIndex = 32
        Me.lblTotTot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblTotTot, "Total de la operación")
        '
        'Label28
        '
        Me.Label28.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label28.ForeColor = System.Drawing.Color.Blue
        Me.Label28.Location = New System.Drawing.Point(336, 168)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(96, 20)
        Me.Label28.TabIndex = 33
        Me.Label28.Text = "     TOTAL"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label28, "Total de la operación")
        '
        'dtpFec
        '
        Me.dtpFec.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFec.Location = New System.Drawing.Point(352, 16)
        Me.dtpFec.Name = "dtpFec"
        Me.dtpFec.Size = New System.Drawing.Size(88, 20)
        Me.dtpFec.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.dtpFec, "Fecha de factura")
        '
        'Label32
        '
        Me.Label32.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label32.Location = New System.Drawing.Point(304, 16)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(48, 20)
        Me.Label32.TabIndex = 52
        Me.Label32.Text = "Fecha"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label32, "Fecha")
        '
        'Label26
        '
        Me.Label26.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label26.Location = New System.Drawing.Point(16, 64)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(64, 20)
        Me.Label26.TabIndex = 29
        Me.Label26.Text = "Rfc "
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label26, "Rfc o Identificación fiscal")
        '
        'Label34
        '
        Me.Label34.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label34.Location = New System.Drawing.Point(152, 16)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(64, 20)
        Me.Label34.TabIndex = 54
        Me.Label34.Text = "Factura"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label34, "Factura")
        '
        'Label13
        '
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label13.Location = New System.Drawing.Point(432, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(80, 16)
        Me.Label13.TabIndex = 104
        Me.Label13.Text = "Operación"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label13, "Monto de la operación")
        '
        'Label16
        '
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label16.Location = New System.Drawing.Point(344, 8)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(80, 16)
        Me.Label16.TabIndex = 106
        Me.Label16.Text = "Ded ISR"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label16, "Monto de deducciones de ISR")
        Me.Label16.Visible = False
        '
        'lblNomPrv
        '
        Me.lblNomPrv.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNomPrv.Location = New System.Drawing.Point(80, 40)
        Me.lblNomPrv.Name = "lblNomPrv"
        Me.lblNomPrv.Size = New System.Drawing.Size(360, 20)
        Me.lblNomPrv.TabIndex = 55
        Me.lblNomPrv.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblNomPrv, "Nombre del proveedor")
        '
        'lblOtrRet
        '
        Me.lblOtrRet.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOtrRet.Location = New System.Drawing.Point(432, 144)
        Me.lblOtrRet.Name = "lblOtrRet"
        Me.lblOtrRet.Size = New System.Drawing.Size(80, 20)
        Me.lblOtrRet.TabIndex = 34
        Me.lblOtrRet.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblOtrRet, "ISR Retenido")
        '
        'lblRfc
        '
        Me.lblRfc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRfc.Location = New System.Drawing.Point(80, 64)
        Me.lblRfc.Name = "lblRfc"
        Me.lblRfc.Size = New System.Drawing.Size(136, 20)
        Me.lblRfc.TabIndex = 56
        Me.lblRfc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblRfc, "Rfc o Identificación fiscal")
        '
        'lblMsgBD
        '
        Me.lblMsgBD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMsgBD.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgBD.ForeColor = System.Drawing.Color.Red
        Me.lblMsgBD.Location = New System.Drawing.Point(816, 352)
        Me.lblMsgBD.Name = "lblMsgBD"
        Me.lblMsgBD.Size = New System.Drawing.Size(168, 32)
        Me.lblMsgBD.TabIndex = 118
        Me.lblMsgBD.Text = "Interfase a Contabilidad inactivada.  BDCnt_000999_2008 sin conexión."
        Me.ToolTip1.SetToolTip(Me.lblMsgBD, "Interfase a Contabilidad inactivada.")
        '
        'txtIvaRet
        '
        Me.txtIvaRet.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtIvaRet.Location = New System.Drawing.Point(432, 120)
        Me.txtIvaRet.Name = "txtIvaRet"
        Me.txtIvaRet.Size = New System.Drawing.Size(80, 20)
        Me.txtIvaRet.TabIndex = 35
        Me.txtIvaRet.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.txtIvaRet, "IVA retenido")
        '
        'txtTot
        '
        Me.txtTot.Location = New System.Drawing.Point(432, 24)
        Me.txtTot.MaxLength = 12
        Me.txtTot.Name = "txtTot"
        Me.txtTot.Size = New System.Drawing.Size(80, 20)
        Me.txtTot.TabIndex = 117
        Me.txtTot.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtTot, "Monto de la operación")
        '
        'txtFac
        '
        Me.txtFac.ContextMenu = Me.cmnuDoc
        Me.txtFac.Location = New System.Drawing.Point(216, 16)
        Me.txtFac.MaxLength = 12
        Me.txtFac.Name = "txtFac"
        Me.txtFac.Size = New System.Drawing.Size(80, 20)
        Me.txtFac.TabIndex = 61
        Me.txtFac.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtFac, "Clir derecho para consultar documentos")
        '
        'cmnuDoc
        '
        Me.cmnuDoc.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConDoc})
        '
        'mnuConDoc
        '
        Me.mnuConDoc.Index = 0
        Me.mnuConDoc.Text = "&Consultar facturas"
        '
        'lblCom
        '
        Me.lblCom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCom.ForeColor = System.Drawing.Color.Red
        Me.lblCom.Location = New System.Drawing.Point(16, 16)
        Me.lblCom.Name = "lblCom"
        Me.lblCom.Size = New System.Drawing.Size(96, 24)
        Me.lblCom.TabIndex = 118
        Me.lblCom.Text = "IMPORTACION"
        Me.lblCom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblCom, "Compra de importación")
        '
        'txtVa0
        '
        Me.txtVa0.Location = New System.Drawing.Point(272, 24)
        Me.txtVa0.MaxLength = 12
        Me.txtVa0.Name = "txtVa0"
        Me.txtVa0.Size = New System.Drawing.Size(80, 20)
        Me.txtVa0.TabIndex = 118
        Me.txtVa0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtVa0, "Valor de los actos al 0%")
        '
        'txtVaEx
        '
        Me.txtVaEx.Location = New System.Drawing.Point(352, 24)
        Me.txtVaEx.MaxLength = 12
        Me.txtVaEx.Name = "txtVaEx"
        Me.txtVaEx.Size = New System.Drawing.Size(80, 20)
        Me.txtVaEx.TabIndex = 119
        Me.txtVaEx.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtVaEx, "Valor de los actos exentos")
        '
        'txtVa15
        '
        Me.txtVa15.Location = New System.Drawing.Point(112, 24)
        Me.txtVa15.MaxLength = 12
        Me.txtVa15.Name = "txtVa15"
        Me.txtVa15.Size = New System.Drawing.Size(80, 20)
        Me.txtVa15.TabIndex = 120
        Me.txtVa15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtVa15, "Valor de los actos al 16%")
        '
        'txtVa10
        '
        Me.txtVa10.Location = New System.Drawing.Point(192, 24)
        Me.txtVa10.MaxLength = 12
        Me.txtVa10.Name = "txtVa10"
        Me.txtVa10.Size = New System.Drawing.Size(80, 20)
        Me.txtVa10.TabIndex = 121
        Me.txtVa10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtVa10, "Valor de los actos al 8%")
        '
        'txtIva15
        '
        Me.txtIva15.Location = New System.Drawing.Point(112, 48)
        Me.txtIva15.MaxLength = 12
        Me.txtIva15.Name = "txtIva15"
        Me.txtIva15.Size = New System.Drawing.Size(80, 20)
        Me.txtIva15.TabIndex = 122
        Me.txtIva15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtIva15, "Iva acreditable al 16%")
        '
        'txtIva0
        '
        Me.txtIva0.Location = New System.Drawing.Point(272, 48)
        Me.txtIva0.MaxLength = 12
        Me.txtIva0.Name = "txtIva0"
        Me.txtIva0.Size = New System.Drawing.Size(80, 20)
        Me.txtIva0.TabIndex = 124
        Me.txtIva0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtIva0, "Iva acreditable al 0%")
        '
        'txtIvaEx
        '
        Me.txtIvaEx.Location = New System.Drawing.Point(352, 48)
        Me.txtIvaEx.MaxLength = 12
        Me.txtIvaEx.Name = "txtIvaEx"
        Me.txtIvaEx.Size = New System.Drawing.Size(80, 20)
        Me.txtIvaEx.TabIndex = 125
        Me.txtIvaEx.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtIvaEx, "Iva acreditable exento")
        '
        'txtIvaNa15
        '
        Me.txtIvaNa15.Location = New System.Drawing.Point(112, 72)
        Me.txtIvaNa15.MaxLength = 12
        Me.txtIvaNa15.Name = "txtIvaNa15"
        Me.txtIvaNa15.Size = New System.Drawing.Size(80, 20)
        Me.txtIvaNa15.TabIndex = 126
        Me.txtIvaNa15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtIvaNa15, "Iva no acreditable al 16%")
        '
        'txtIvaNa10
        '
        Me.txtIvaNa10.Location = New System.Drawing.Point(192, 72)
        Me.txtIvaNa10.MaxLength = 12
        Me.txtIvaNa10.Name = "txtIvaNa10"
        Me.txtIvaNa10.Size = New System.Drawing.Size(80, 20)
        Me.txtIvaNa10.TabIndex = 127
        Me.txtIvaNa10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtIvaNa10, "Iva no acreditable al 8%")
        '
        'txtIvaNa0
        '
        Me.txtIvaNa0.Location = New System.Drawing.Point(272, 72)
        Me.txtIvaNa0.MaxLength = 12
        Me.txtIvaNa0.Name = "txtIvaNa0"
        Me.txtIvaNa0.Size = New System.Drawing.Size(80, 20)
        Me.txtIvaNa0.TabIndex = 128
        Me.txtIvaNa0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtIvaNa0, "Iva no acreditable al 0%")
        '
        'txtIvaNaEx
        '
        Me.txtIvaNaEx.Location = New System.Drawing.Point(352, 72)
        Me.txtIvaNaEx.MaxLength = 12
        Me.txtIvaNaEx.Name = "txtIvaNaEx"
        Me.txtIvaNaEx.Size = New System.Drawing.Size(80, 20)
        Me.txtIvaNaEx.TabIndex = 129
        Me.txtIvaNaEx.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtIvaNaEx, "Iva no acreditable exento")
        '
        'txtDed
        '
        Me.txtDed.Location = New System.Drawing.Point(344, 24)
        Me.txtDed.MaxLength = 12
        Me.txtDed.Name = "txtDed"
        Me.txtDed.Size = New System.Drawing.Size(80, 20)
        Me.txtDed.TabIndex = 119
        Me.txtDed.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtDed, "Monto de deducciones de ISR")
        Me.txtDed.Visible = False
        '
        'chkFlete
        '
        Me.chkFlete.Location = New System.Drawing.Point(8, 16)
        Me.chkFlete.Name = "chkFlete"
        Me.chkFlete.Size = New System.Drawing.Size(56, 16)
        Me.chkFlete.TabIndex = 0
        Me.chkFlete.Text = "Fletes"
        Me.ToolTip1.SetToolTip(Me.chkFlete, "Fletes")
        '
        'txtIva10
        '
        Me.txtIva10.Location = New System.Drawing.Point(192, 48)
        Me.txtIva10.MaxLength = 12
        Me.txtIva10.Name = "txtIva10"
        Me.txtIva10.Size = New System.Drawing.Size(80, 20)
        Me.txtIva10.TabIndex = 123
        Me.txtIva10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtIva10, "Iva acreditable al 8%")
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.txtIvaNaEx)
        Me.GroupBox9.Controls.Add(Me.txtIvaNa0)
        Me.GroupBox9.Controls.Add(Me.txtIvaNa10)
        Me.GroupBox9.Controls.Add(Me.txtIvaNa15)
        Me.GroupBox9.Controls.Add(Me.txtIvaEx)
        Me.GroupBox9.Controls.Add(Me.txtIva0)
        Me.GroupBox9.Controls.Add(Me.txtIva10)
        Me.GroupBox9.Controls.Add(Me.txtIva15)
        Me.GroupBox9.Controls.Add(Me.txtVa10)
        Me.GroupBox9.Controls.Add(Me.txtVa15)
        Me.GroupBox9.Controls.Add(Me.txtVaEx)
        Me.GroupBox9.Controls.Add(Me.txtVa0)
        Me.GroupBox9.Controls.Add(Me.txtIvaRet)
        Me.GroupBox9.Controls.Add(Me.lblOtrRet)
        Me.GroupBox9.Controls.Add(Me.Label28)
        Me.GroupBox9.Controls.Add(Me.lblTotTot)
        Me.GroupBox9.Controls.Add(Me.Label23)
        Me.GroupBox9.Controls.Add(Me.Label22)
        Me.GroupBox9.Controls.Add(Me.Label20)
        Me.GroupBox9.Controls.Add(Me.lblIvaTra)
        Me.GroupBox9.Controls.Add(Me.lblTotIvaNa)
        Me.GroupBox9.Controls.Add(Me.lblTotIva)
        Me.GroupBox9.Controls.Add(Me.lblTotVa)
        Me.GroupBox9.Controls.Add(Me.Label14)
        Me.GroupBox9.Controls.Add(Me.lblIva3)
        Me.GroupBox9.Controls.Add(Me.lblIva2)
        Me.GroupBox9.Controls.Add(Me.lblIva1)
        Me.GroupBox9.Controls.Add(Me.Label4)
        Me.GroupBox9.Controls.Add(Me.Label3)
        Me.GroupBox9.Controls.Add(Me.lblIva0)
        Me.GroupBox9.Controls.Add(Me.Label1)
        Me.GroupBox9.Controls.Add(Me.GroupBox4)
        Me.GroupBox9.Location = New System.Drawing.Point(456, 144)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(528, 200)
        Me.GroupBox9.TabIndex = 2
        Me.GroupBox9.TabStop = False
        '
        'Label14
        '
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label14.Location = New System.Drawing.Point(432, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(80, 16)
        Me.Label14.TabIndex = 14
        Me.Label14.Text = "Total"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblIva3
        '
        Me.lblIva3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIva3.Location = New System.Drawing.Point(352, 8)
        Me.lblIva3.Name = "lblIva3"
        Me.lblIva3.Size = New System.Drawing.Size(80, 16)
        Me.lblIva3.TabIndex = 12
        Me.lblIva3.Text = "Exento"
        Me.lblIva3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblIva2
        '
        Me.lblIva2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIva2.Location = New System.Drawing.Point(272, 8)
        Me.lblIva2.Name = "lblIva2"
        Me.lblIva2.Size = New System.Drawing.Size(80, 16)
        Me.lblIva2.TabIndex = 10
        Me.lblIva2.Text = "Tasa del 0%"
        Me.lblIva2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblIva1
        '
        Me.lblIva1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIva1.Location = New System.Drawing.Point(192, 8)
        Me.lblIva1.Name = "lblIva1"
        Me.lblIva1.Size = New System.Drawing.Size(80, 16)
        Me.lblIva1.TabIndex = 8
        Me.lblIva1.Text = "Tasa del 8%"
        Me.lblIva1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblIva0
        '
        Me.lblIva0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIva0.Location = New System.Drawing.Point(112, 8)
        Me.lblIva0.Name = "lblIva0"
        Me.lblIva0.Size = New System.Drawing.Size(80, 16)
        Me.lblIva0.TabIndex = 4
        Me.lblIva0.Text = "Tasa del 16%"
        Me.lblIva0.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.chkHon)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 96)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(96, 40)
        Me.GroupBox4.TabIndex = 128
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Visible = False
        '
        'chkHon
        '
        Me.chkHon.Location = New System.Drawing.Point(8, 16)
        Me.chkHon.Name = "chkHon"
        Me.chkHon.Size = New System.Drawing.Size(80, 16)
        Me.chkHon.TabIndex = 0
        Me.chkHon.Text = "Honorarios"
        Me.chkHon.Visible = False
        '
        'fraCtaContab
        '
        Me.fraCtaContab.Controls.Add(Me.fraCta2)
        Me.fraCtaContab.Controls.Add(Me.fraCta)
        Me.fraCtaContab.Location = New System.Drawing.Point(8, 248)
        Me.fraCtaContab.Name = "fraCtaContab"
        Me.fraCtaContab.Size = New System.Drawing.Size(448, 96)
        Me.fraCtaContab.TabIndex = 4
        Me.fraCtaContab.TabStop = False
        '
        'fraCta2
        '
        Me.fraCta2.Controls.Add(Me.lblSub3)
        Me.fraCta2.Controls.Add(Me.lblSub2)
        Me.fraCta2.Controls.Add(Me.lblSub1)
        Me.fraCta2.Controls.Add(Me.lblMayor)
        Me.fraCta2.Controls.Add(Me.Label9)
        Me.fraCta2.Location = New System.Drawing.Point(168, 8)
        Me.fraCta2.Name = "fraCta2"
        Me.fraCta2.Size = New System.Drawing.Size(272, 80)
        Me.fraCta2.TabIndex = 64
        Me.fraCta2.TabStop = False
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Location = New System.Drawing.Point(8, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(256, 67)
        Me.Label9.TabIndex = 57
        '
        'fraCta
        '
        Me.fraCta.Controls.Add(Me.Label10)
        Me.fraCta.Controls.Add(Me.fraCuenta)
        Me.fraCta.Location = New System.Drawing.Point(8, 8)
        Me.fraCta.Name = "fraCta"
        Me.fraCta.Size = New System.Drawing.Size(160, 56)
        Me.fraCta.TabIndex = 8
        Me.fraCta.TabStop = False
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Location = New System.Drawing.Point(8, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(144, 16)
        Me.Label10.TabIndex = 63
        Me.Label10.Text = "Cuenta Contable"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'fraCuenta
        '
        Me.fraCuenta.Controls.Add(Me.txtCc1)
        Me.fraCuenta.Controls.Add(Me.txtCc4)
        Me.fraCuenta.Controls.Add(Me.txtCc3)
        Me.fraCuenta.Controls.Add(Me.txtCc2)
        Me.fraCuenta.Location = New System.Drawing.Point(8, 19)
        Me.fraCuenta.Name = "fraCuenta"
        Me.fraCuenta.Size = New System.Drawing.Size(144, 32)
        Me.fraCuenta.TabIndex = 7
        Me.fraCuenta.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtFac)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtPrv)
        Me.GroupBox2.Controls.Add(Me.lblNomPrv)
        Me.GroupBox2.Controls.Add(Me.Label34)
        Me.GroupBox2.Controls.Add(Me.Label32)
        Me.GroupBox2.Controls.Add(Me.dtpFec)
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.GroupBox2.Controls.Add(Me.lblRfc)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 96)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(448, 152)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'Label24
        '
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label24.Location = New System.Drawing.Point(16, 40)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(64, 20)
        Me.Label24.TabIndex = 57
        Me.Label24.Text = "Nombre"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cmbTipOpe)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.cmbTipTer)
        Me.GroupBox3.Location = New System.Drawing.Point(16, 88)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(424, 56)
        Me.GroupBox3.TabIndex = 31
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "DIOT - declaración informativa de operaciones con terceros"
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label8.Location = New System.Drawing.Point(200, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(216, 16)
        Me.Label8.TabIndex = 41
        Me.Label8.Text = "Tipo de operacion"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label7.Location = New System.Drawing.Point(48, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(144, 16)
        Me.Label7.TabIndex = 39
        Me.Label7.Text = "Tipo de tercero"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(16, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 20)
        Me.Label5.TabIndex = 30
        Me.Label5.Text = "Proveedor"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Timer1
        '
        Me.Timer1.Interval = 10
        '
        'Timer2
        '
        Me.Timer2.Interval = 1000
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtDed)
        Me.GroupBox1.Controls.Add(Me.lblCom)
        Me.GroupBox1.Controls.Add(Me.txtTot)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Location = New System.Drawing.Point(456, 96)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(528, 48)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(424, 32)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(144, 56)
        Me.PictureBox1.TabIndex = 123
        Me.PictureBox1.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.rad4)
        Me.GroupBox5.Controls.Add(Me.rad3)
        Me.GroupBox5.Controls.Add(Me.rad2)
        Me.GroupBox5.Controls.Add(Me.rad1)
        Me.GroupBox5.Location = New System.Drawing.Point(720, 48)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(264, 40)
        Me.GroupBox5.TabIndex = 124
        Me.GroupBox5.TabStop = False
        '
        'rad4
        '
        Me.rad4.Location = New System.Drawing.Point(184, 16)
        Me.rad4.Name = "rad4"
        Me.rad4.Size = New System.Drawing.Size(64, 16)
        Me.rad4.TabIndex = 3
        Me.rad4.Text = "Exento"
        '
        'rad3
        '
        Me.rad3.Location = New System.Drawing.Point(128, 16)
        Me.rad3.Name = "rad3"
        Me.rad3.Size = New System.Drawing.Size(48, 16)
        Me.rad3.TabIndex = 2
        Me.rad3.Text = "0%"
        '
        'rad2
        '
        Me.rad2.Location = New System.Drawing.Point(72, 16)
        Me.rad2.Name = "rad2"
        Me.rad2.Size = New System.Drawing.Size(48, 16)
        Me.rad2.TabIndex = 1
        Me.rad2.Text = "8%"
        '
        'rad1
        '
        Me.rad1.Checked = True
        Me.rad1.Location = New System.Drawing.Point(16, 16)
        Me.rad1.Name = "rad1"
        Me.rad1.Size = New System.Drawing.Size(48, 16)
        Me.rad1.TabIndex = 0
        Me.rad1.TabStop = True
        Me.rad1.Text = "16%"
        '
        'Clase_TextBoxDecimal2
        '
        Me.Clase_TextBoxDecimal2.Location = New System.Drawing.Point(220, 90)
        Me.Clase_TextBoxDecimal2.Name = "Clase_TextBoxDecimal2"
        Me.Clase_TextBoxDecimal2.Size = New System.Drawing.Size(80, 20)
        Me.Clase_TextBoxDecimal2.TabIndex = 0
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(8, 32)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(248, 56)
        Me.PictureBox2.TabIndex = 125
        Me.PictureBox2.TabStop = False
        '
        'sbaPrincipal
        '
        Me.sbaPrincipal.Location = New System.Drawing.Point(0, 390)
        Me.sbaPrincipal.Name = "sbaPrincipal"
        Me.sbaPrincipal.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbpNumeroEmpresa, Me.sbpNombreEmpresa, Me.sbpNumeroUsuario, Me.sbpNombreUsuario, Me.Conexion, Me.sbpServidorAutorizado, Me.sbpLicenciaPc})
        Me.sbaPrincipal.ShowPanels = True
        Me.sbaPrincipal.Size = New System.Drawing.Size(990, 22)
        Me.sbaPrincipal.SizingGrip = False
        Me.sbaPrincipal.TabIndex = 129
        '
        'sbpNumeroEmpresa
        '
        Me.sbpNumeroEmpresa.Icon = CType(resources.GetObject("sbpNumeroEmpresa.Icon"), System.Drawing.Icon)
        Me.sbpNumeroEmpresa.Name = "sbpNumeroEmpresa"
        Me.sbpNumeroEmpresa.ToolTipText = "Número de licencia autorizada"
        Me.sbpNumeroEmpresa.Width = 65
        '
        'sbpNombreEmpresa
        '
        Me.sbpNombreEmpresa.Name = "sbpNombreEmpresa"
        Me.sbpNombreEmpresa.ToolTipText = "Nombre de empresa autorizada"
        Me.sbpNombreEmpresa.Width = 270
        '
        'sbpNumeroUsuario
        '
        Me.sbpNumeroUsuario.Icon = CType(resources.GetObject("sbpNumeroUsuario.Icon"), System.Drawing.Icon)
        Me.sbpNumeroUsuario.Name = "sbpNumeroUsuario"
        Me.sbpNumeroUsuario.ToolTipText = "Número de usuario"
        Me.sbpNumeroUsuario.Width = 55
        '
        'sbpNombreUsuario
        '
        Me.sbpNombreUsuario.Name = "sbpNombreUsuario"
        Me.sbpNombreUsuario.ToolTipText = "Nombre de usuario"
        Me.sbpNombreUsuario.Width = 275
        '
        'Conexion
        '
        Me.Conexion.Icon = CType(resources.GetObject("Conexion.Icon"), System.Drawing.Icon)
        Me.Conexion.Name = "Conexion"
        Me.Conexion.ToolTipText = "Conexión"
        Me.Conexion.Width = 70
        '
        'sbpServidorAutorizado
        '
        Me.sbpServidorAutorizado.Icon = CType(resources.GetObject("sbpServidorAutorizado.Icon"), System.Drawing.Icon)
        Me.sbpServidorAutorizado.Name = "sbpServidorAutorizado"
        Me.sbpServidorAutorizado.ToolTipText = "Servidor Autorizado"
        Me.sbpServidorAutorizado.Width = 200
        '
        'sbpLicenciaPc
        '
        Me.sbpLicenciaPc.Name = "sbpLicenciaPc"
        Me.sbpLicenciaPc.ToolTipText = "Licencia Pc autorizada"
        Me.sbpLicenciaPc.Width = 50
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 352)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(92, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 130
        Me.PicLogo.TabStop = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.chkFlete)
        Me.GroupBox6.Location = New System.Drawing.Point(648, 48)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(72, 40)
        Me.GroupBox6.TabIndex = 131
        Me.GroupBox6.TabStop = False
        '
        'frmDot_Factura
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(990, 412)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.sbaPrincipal)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblMsgBD)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.fraCtaContab)
        Me.Controls.Add(Me.GroupBox9)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDot_Factura"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema DIOT - Alta de Compras                                                                          Declaración Informativa de Operaciones con Terceros (SAT)"
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.fraCtaContab.ResumeLayout(False)
        Me.fraCta2.ResumeLayout(False)
        Me.fraCta2.PerformLayout()
        Me.fraCta.ResumeLayout(False)
        Me.fraCuenta.ResumeLayout(False)
        Me.fraCuenta.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpNumeroEmpresa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpNombreEmpresa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpNumeroUsuario, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpNombreUsuario, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Conexion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpServidorAutorizado, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpLicenciaPc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region


End Class
