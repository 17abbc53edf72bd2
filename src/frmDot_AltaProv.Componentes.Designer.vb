Partial Class frmDot_AltaProv
    Inherits System.Windows.Forms.Form


    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDot_AltaProv))
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.txtFol = New ControlTextBoxString.clase_TextBoxString
        Me.txtCur = New ControlTextBoxString.clase_TextBoxString
        Me.txtEma = New ControlTextBoxString.clase_TextBoxString
        Me.txtFax = New ControlTextBoxString.clase_TextBoxString
        Me.txtTel = New ControlTextBoxString.clase_TextBoxString
        Me.txtCp = New ControlTextBoxString.clase_TextBoxString
        Me.txtCiu = New ControlTextBoxString.clase_TextBoxString
        Me.cmnuCiu = New System.Windows.Forms.ContextMenu
        Me.mncCiu = New System.Windows.Forms.MenuItem
        Me.mncAltaCiudades = New System.Windows.Forms.MenuItem
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblCiu = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtCol = New ControlTextBoxString.clase_TextBoxString
        Me.txtDom = New ControlTextBoxString.clase_TextBoxString
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.cmnuPrv = New System.Windows.Forms.ContextMenu
        Me.mncPrv = New System.Windows.Forms.MenuItem
        Me.mnuAsgNumPrv = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblGpo = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtGpo = New System.Windows.Forms.TextBox
        Me.cmnuGpo = New System.Windows.Forms.ContextMenu
        Me.mnuConGpo = New System.Windows.Forms.MenuItem
        Me.mnuAltGpo = New System.Windows.Forms.MenuItem
        Me.Label17 = New System.Windows.Forms.Label
        Me.CheckBox10 = New System.Windows.Forms.CheckBox
        Me.CheckBox9 = New System.Windows.Forms.CheckBox
        Me.CheckBox8 = New System.Windows.Forms.CheckBox
        Me.CheckBox7 = New System.Windows.Forms.CheckBox
        Me.CheckBox6 = New System.Windows.Forms.CheckBox
        Me.CheckBox5 = New System.Windows.Forms.CheckBox
        Me.CheckBox4 = New System.Windows.Forms.CheckBox
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.txtPrv = New System.Windows.Forms.TextBox
        Me.txtRfc = New ControlTextBoxStringNup.clase_TextBoxStringNup
        Me.txtNom = New ControlTextBoxString.clase_TextBoxString
        Me.cmbTipOpe = New System.Windows.Forms.ComboBox
        Me.cmbTipTer = New System.Windows.Forms.ComboBox
        Me.lblSub3 = New System.Windows.Forms.Label
        Me.lblSub2 = New System.Windows.Forms.Label
        Me.lblSub1 = New System.Windows.Forms.Label
        Me.lblMayor = New System.Windows.Forms.Label
        Me.txtCc1 = New System.Windows.Forms.TextBox
        Me.cmnCtaContab = New System.Windows.Forms.ContextMenu
        Me.mniConCatCta = New System.Windows.Forms.MenuItem
        Me.mnuAltaCtaContab = New System.Windows.Forms.MenuItem
        Me.txtCc4 = New System.Windows.Forms.TextBox
        Me.txtCc3 = New System.Windows.Forms.TextBox
        Me.txtCc2 = New System.Windows.Forms.TextBox
        Me.lblMsgBD = New System.Windows.Forms.Label
        Me.txtCc1x = New System.Windows.Forms.TextBox
        Me.cmnuCtaComp = New System.Windows.Forms.ContextMenu
        Me.mniConCatComp = New System.Windows.Forms.MenuItem
        Me.txtcc4x = New System.Windows.Forms.TextBox
        Me.txtcc3x = New System.Windows.Forms.TextBox
        Me.txtcc2x = New System.Windows.Forms.TextBox
        Me.lblSub3x = New System.Windows.Forms.Label
        Me.lblSub2x = New System.Windows.Forms.Label
        Me.lblSub1x = New System.Windows.Forms.Label
        Me.lblMayorx = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.lblZon = New System.Windows.Forms.Label
        Me.txtZon = New System.Windows.Forms.TextBox
        Me.cmnuZon = New System.Windows.Forms.ContextMenu
        Me.mnuConZon = New System.Windows.Forms.MenuItem
        Me.mnuAltZon = New System.Windows.Forms.MenuItem
        Me.Label27 = New System.Windows.Forms.Label
        Me.txtNomCom = New ControlTextBoxString.clase_TextBoxString
        Me.txtDias = New System.Windows.Forms.TextBox
        Me.txtCre = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.lblPais = New System.Windows.Forms.Label
        Me.txtPais = New ControlTextBoxString.clase_TextBoxString
        Me.cmnuPais = New System.Windows.Forms.ContextMenu
        Me.mnuConPais = New System.Windows.Forms.MenuItem
        Me.txtNac = New ControlTextBoxString.clase_TextBoxString
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.txtCC = New ControlTextBoxString.clase_TextBoxString
        Me.Label32 = New System.Windows.Forms.Label
        Me.txtCtaBan = New ControlTextBoxString.clase_TextBoxString
        Me.txtCveSat = New System.Windows.Forms.TextBox
        Me.cmsConBanSat = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmsBancosSat = New System.Windows.Forms.ToolStripMenuItem
        Me.lblCveSat = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.lblSub3y = New System.Windows.Forms.Label
        Me.lblSub2y = New System.Windows.Forms.Label
        Me.lblSub1y = New System.Windows.Forms.Label
        Me.lblMayory = New System.Windows.Forms.Label
        Me.txtcc4y = New System.Windows.Forms.TextBox
        Me.txtcc3y = New System.Windows.Forms.TextBox
        Me.txtcc2y = New System.Windows.Forms.TextBox
        Me.chkDlls = New System.Windows.Forms.CheckBox
        Me.chkEuros = New System.Windows.Forms.CheckBox
        Me.cmsCtaCompEuro = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarCatalogoDeCuentasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.ttbaSep1 = New System.Windows.Forms.ToolBarButton
        Me.btbaConsultarClientes = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
        Me.Seleccion = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton7 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton8 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton9 = New System.Windows.Forms.ToolBarButton
        Me.Grabar = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton11 = New System.Windows.Forms.ToolBarButton
        Me.Cancelar = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton13 = New System.Windows.Forms.ToolBarButton
        Me.Borrar = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton10 = New System.Windows.Forms.ToolBarButton
        Me.Limpiar = New System.Windows.Forms.ToolBarButton
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.fraSel = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.grdSel = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.CveC = New QuaneNix.DataGridTextBoxColumnNoActiveCell
        Me.DescC = New QuaneNix.DataGridTextBoxColumnNoActiveCell
        Me.Label11 = New System.Windows.Forms.Label
        Me.fraCtaContab = New System.Windows.Forms.GroupBox
        Me.fraCta2 = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.fraCta = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.fraCuenta = New System.Windows.Forms.GroupBox
        Me.fraCtaContabx = New System.Windows.Forms.GroupBox
        Me.fraCom2 = New System.Windows.Forms.GroupBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.fraCom = New System.Windows.Forms.GroupBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.fraCuentaX = New System.Windows.Forms.GroupBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.fraCtaContaby = New System.Windows.Forms.GroupBox
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.fraEuro = New System.Windows.Forms.GroupBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.fraCuentaY = New System.Windows.Forms.GroupBox
        Me.txtcc1y = New System.Windows.Forms.TextBox
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsConBanSat.SuspendLayout()
        Me.cmsCtaCompEuro.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.fraSel.SuspendLayout()
        CType(Me.grdSel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraCtaContab.SuspendLayout()
        Me.fraCta2.SuspendLayout()
        Me.fraCta.SuspendLayout()
        Me.fraCuenta.SuspendLayout()
        Me.fraCtaContabx.SuspendLayout()
        Me.fraCom2.SuspendLayout()
        Me.fraCom.SuspendLayout()
        Me.fraCuentaX.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.fraCtaContaby.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.fraEuro.SuspendLayout()
        Me.fraCuentaY.SuspendLayout()
        Me.SuspendLayout()
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 516)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 28
        Me.PicLogo.TabStop = False
        '
        'txtFol
        '
        Me.txtFol.Location = New System.Drawing.Point(78, 16)
        Me.txtFol.MaxLength = 10
        Me.txtFol.Name = "txtFol"
        Me.txtFol.Size = New System.Drawing.Size(112, 20)
        Me.txtFol.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtFol, "Folio fiscal")
        '
        'txtCur
        '
        Me.txtCur.Location = New System.Drawing.Point(302, 16)
        Me.txtCur.MaxLength = 20
        Me.txtCur.Name = "txtCur"
        Me.txtCur.Size = New System.Drawing.Size(128, 20)
        Me.txtCur.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtCur, "Clave única de registro de población.")
        '
        'txtEma
        '
        Me.txtEma.Location = New System.Drawing.Point(78, 36)
        Me.txtEma.MaxLength = 80
        Me.txtEma.Name = "txtEma"
        Me.txtEma.Size = New System.Drawing.Size(352, 20)
        Me.txtEma.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtEma, "e-mail.  Dirección electrónica.")
        '
        'txtFax
        '
        Me.txtFax.Location = New System.Drawing.Point(278, 16)
        Me.txtFax.MaxLength = 24
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(152, 20)
        Me.txtFax.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtFax, "Fax")
        '
        'txtTel
        '
        Me.txtTel.Location = New System.Drawing.Point(78, 16)
        Me.txtTel.MaxLength = 24
        Me.txtTel.Name = "txtTel"
        Me.txtTel.Size = New System.Drawing.Size(152, 20)
        Me.txtTel.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtTel, "Teléfonos")
        '
        'txtCp
        '
        Me.txtCp.Location = New System.Drawing.Point(390, 116)
        Me.txtCp.MaxLength = 5
        Me.txtCp.Name = "txtCp"
        Me.txtCp.Size = New System.Drawing.Size(40, 20)
        Me.txtCp.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtCp, "Código postal")
        '
        'txtCiu
        '
        Me.txtCiu.ContextMenu = Me.cmnuCiu
        Me.txtCiu.Location = New System.Drawing.Point(78, 116)
        Me.txtCiu.MaxLength = 3
        Me.txtCiu.Name = "txtCiu"
        Me.txtCiu.Size = New System.Drawing.Size(32, 20)
        Me.txtCiu.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtCiu, "Ciudad")
        '
        'cmnuCiu
        '
        Me.cmnuCiu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mncCiu, Me.mncAltaCiudades})
        '
        'mncCiu
        '
        Me.mncCiu.Index = 0
        Me.mncCiu.Text = "Consultar ciudades"
        '
        'mncAltaCiudades
        '
        Me.mncAltaCiudades.Index = 1
        Me.mncAltaCiudades.Text = "Alta de ciudades"
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(13, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 20)
        Me.Label3.TabIndex = 60
        Me.Label3.Text = "E-mail"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCiu
        '
        Me.lblCiu.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCiu.Location = New System.Drawing.Point(110, 116)
        Me.lblCiu.Name = "lblCiu"
        Me.lblCiu.Size = New System.Drawing.Size(252, 20)
        Me.lblCiu.TabIndex = 47
        Me.lblCiu.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCiu, "Nombre de la ciudad")
        '
        'Label18
        '
        Me.Label18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label18.Location = New System.Drawing.Point(206, 16)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(96, 20)
        Me.Label18.TabIndex = 37
        Me.Label18.Text = "Curp"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label19
        '
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label19.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label19.Location = New System.Drawing.Point(13, 16)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(65, 20)
        Me.Label19.TabIndex = 36
        Me.Label19.Text = "Folio"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label20
        '
        Me.Label20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label20.Location = New System.Drawing.Point(363, 116)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(26, 20)
        Me.Label20.TabIndex = 35
        Me.Label20.Text = "Cp"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label21
        '
        Me.Label21.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label21.Location = New System.Drawing.Point(13, 116)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(65, 20)
        Me.Label21.TabIndex = 34
        Me.Label21.Text = "Ciudad"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label23
        '
        Me.Label23.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label23.Location = New System.Drawing.Point(13, 96)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(65, 20)
        Me.Label23.TabIndex = 32
        Me.Label23.Text = "Colonia"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(13, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 20)
        Me.Label2.TabIndex = 33
        Me.Label2.Text = "Teléfono"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(246, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 20)
        Me.Label4.TabIndex = 56
        Me.Label4.Text = "Fax"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCol
        '
        Me.txtCol.Location = New System.Drawing.Point(78, 96)
        Me.txtCol.MaxLength = 80
        Me.txtCol.Name = "txtCol"
        Me.txtCol.Size = New System.Drawing.Size(352, 20)
        Me.txtCol.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtCol, "Colonia")
        '
        'txtDom
        '
        Me.txtDom.Location = New System.Drawing.Point(78, 76)
        Me.txtDom.MaxLength = 80
        Me.txtDom.Name = "txtDom"
        Me.txtDom.Size = New System.Drawing.Size(352, 20)
        Me.txtDom.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtDom, "Domicilio fiscal del proveedor")
        '
        'Label24
        '
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label24.Location = New System.Drawing.Point(13, 76)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(65, 20)
        Me.Label24.TabIndex = 31
        Me.Label24.Text = "Domicilio"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label25
        '
        Me.Label25.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label25.Location = New System.Drawing.Point(13, 36)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(65, 20)
        Me.Label25.TabIndex = 30
        Me.Label25.Text = "Nombre"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label26
        '
        Me.Label26.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label26.Location = New System.Drawing.Point(270, 16)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(32, 20)
        Me.Label26.TabIndex = 29
        Me.Label26.Text = "Rfc"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmnuPrv
        '
        Me.cmnuPrv.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mncPrv, Me.mnuAsgNumPrv})
        '
        'mncPrv
        '
        Me.mncPrv.Index = 0
        Me.mncPrv.Text = "&Consultar proveedores"
        '
        'mnuAsgNumPrv
        '
        Me.mnuAsgNumPrv.Index = 1
        Me.mnuAsgNumPrv.Text = "&Asignar número de proveedor"
        '
        'lblGpo
        '
        Me.lblGpo.AutoSize = True
        Me.lblGpo.Location = New System.Drawing.Point(48, 34)
        Me.lblGpo.Name = "lblGpo"
        Me.lblGpo.Size = New System.Drawing.Size(46, 13)
        Me.lblGpo.TabIndex = 80
        Me.lblGpo.Text = "GRUPO"
        Me.lblGpo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblGpo, "Descripción del grupo")
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(40, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(144, 16)
        Me.Label1.TabIndex = 79
        Me.Label1.Text = "Descripción del grupo"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label1, "Descripción del grupo")
        '
        'txtGpo
        '
        Me.txtGpo.ContextMenu = Me.cmnuGpo
        Me.txtGpo.Location = New System.Drawing.Point(8, 32)
        Me.txtGpo.MaxLength = 3
        Me.txtGpo.Name = "txtGpo"
        Me.txtGpo.Size = New System.Drawing.Size(32, 20)
        Me.txtGpo.TabIndex = 0
        Me.txtGpo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtGpo, "Clic derecho para consultar grupos")
        '
        'cmnuGpo
        '
        Me.cmnuGpo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConGpo, Me.mnuAltGpo})
        '
        'mnuConGpo
        '
        Me.mnuConGpo.Index = 0
        Me.mnuConGpo.Text = "Consultar grupos"
        '
        'mnuAltGpo
        '
        Me.mnuAltGpo.Index = 1
        Me.mnuAltGpo.Text = "Alta de grupos"
        '
        'Label17
        '
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label17.Location = New System.Drawing.Point(8, 16)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(32, 16)
        Me.Label17.TabIndex = 76
        Me.Label17.Text = "Gpo"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label17, "Grupo")
        '
        'CheckBox10
        '
        Me.CheckBox10.Location = New System.Drawing.Point(152, 8)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox10.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.CheckBox10, "Selección")
        '
        'CheckBox9
        '
        Me.CheckBox9.Location = New System.Drawing.Point(136, 8)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox9.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.CheckBox9, "Selección")
        '
        'CheckBox8
        '
        Me.CheckBox8.Location = New System.Drawing.Point(120, 8)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox8.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.CheckBox8, "Selección")
        '
        'CheckBox7
        '
        Me.CheckBox7.Location = New System.Drawing.Point(104, 8)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox7.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.CheckBox7, "Selección")
        '
        'CheckBox6
        '
        Me.CheckBox6.Location = New System.Drawing.Point(88, 8)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox6.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.CheckBox6, "Selección")
        '
        'CheckBox5
        '
        Me.CheckBox5.Location = New System.Drawing.Point(72, 8)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox5.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.CheckBox5, "Selección")
        '
        'CheckBox4
        '
        Me.CheckBox4.Location = New System.Drawing.Point(56, 8)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox4.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.CheckBox4, "Selección")
        '
        'CheckBox3
        '
        Me.CheckBox3.Location = New System.Drawing.Point(40, 8)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox3.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.CheckBox3, "Selección")
        '
        'CheckBox2
        '
        Me.CheckBox2.Location = New System.Drawing.Point(24, 8)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox2.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.CheckBox2, "Selección")
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(8, 8)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox1.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.CheckBox1, "Selección")
        '
        'txtPrv
        '
        Me.txtPrv.ContextMenu = Me.cmnuPrv
        Me.txtPrv.Location = New System.Drawing.Point(78, 16)
        Me.txtPrv.MaxLength = 5
        Me.txtPrv.Name = "txtPrv"
        Me.txtPrv.Size = New System.Drawing.Size(40, 20)
        Me.txtPrv.TabIndex = 0
        Me.txtPrv.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPrv, "Clic derecho para consultar proveedores")
        '
        'txtRfc
        '
        Me.txtRfc.Location = New System.Drawing.Point(302, 16)
        Me.txtRfc.MaxLength = 15
        Me.txtRfc.Name = "txtRfc"
        Me.txtRfc.Size = New System.Drawing.Size(128, 20)
        Me.txtRfc.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtRfc, "Registro federal de causantes")
        '
        'txtNom
        '
        Me.txtNom.Location = New System.Drawing.Point(78, 36)
        Me.txtNom.MaxLength = 80
        Me.txtNom.Name = "txtNom"
        Me.txtNom.Size = New System.Drawing.Size(352, 20)
        Me.txtNom.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtNom, "Nombre del proveedor")
        '
        'cmbTipOpe
        '
        Me.cmbTipOpe.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipOpe.Items.AddRange(New Object() {"03 Prestacion de Servicios Profesionales", "06 Arrendamiento de inmuebles", "85 Otros"})
        Me.cmbTipOpe.Location = New System.Drawing.Point(208, 32)
        Me.cmbTipOpe.Name = "cmbTipOpe"
        Me.cmbTipOpe.Size = New System.Drawing.Size(216, 21)
        Me.cmbTipOpe.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cmbTipOpe, "Tipo de operación para DIOT")
        '
        'cmbTipTer
        '
        Me.cmbTipTer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipTer.Items.AddRange(New Object() {"04 Proveedor Nacional", "05 Proveedor Extanjero", "15 Proveedor Global"})
        Me.cmbTipTer.Location = New System.Drawing.Point(48, 32)
        Me.cmbTipTer.Name = "cmbTipTer"
        Me.cmbTipTer.Size = New System.Drawing.Size(144, 21)
        Me.cmbTipTer.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbTipTer, "Tipo de tercero para DIOT")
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
        Me.txtCc1.ContextMenu = Me.cmnCtaContab
        Me.txtCc1.Location = New System.Drawing.Point(8, 8)
        Me.txtCc1.MaxLength = 4
        Me.txtCc1.Name = "txtCc1"
        Me.txtCc1.Size = New System.Drawing.Size(32, 20)
        Me.txtCc1.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtCc1, "Clic derecho para consultar cuentas")
        '
        'cmnCtaContab
        '
        Me.cmnCtaContab.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mniConCatCta, Me.mnuAltaCtaContab})
        '
        'mniConCatCta
        '
        Me.mniConCatCta.Index = 0
        Me.mniConCatCta.Text = "&Consultar catálogo de cuentas"
        '
        'mnuAltaCtaContab
        '
        Me.mnuAltaCtaContab.Index = 1
        Me.mnuAltaCtaContab.Text = "&Alta de cuenta contable"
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
        'lblMsgBD
        '
        Me.lblMsgBD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMsgBD.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgBD.ForeColor = System.Drawing.Color.Red
        Me.lblMsgBD.Location = New System.Drawing.Point(736, 518)
        Me.lblMsgBD.Name = "lblMsgBD"
        Me.lblMsgBD.Size = New System.Drawing.Size(168, 30)
        Me.lblMsgBD.TabIndex = 43
        Me.lblMsgBD.Text = "Interfase a Contabilidad inactivada.  BDCnt_000999_2008 sin conexión."
        Me.lblMsgBD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblMsgBD, "Interfase a Contabilidad inactivada.")
        '
        'txtCc1x
        '
        Me.txtCc1x.ContextMenu = Me.cmnuCtaComp
        Me.txtCc1x.Location = New System.Drawing.Point(8, 8)
        Me.txtCc1x.MaxLength = 4
        Me.txtCc1x.Name = "txtCc1x"
        Me.txtCc1x.Size = New System.Drawing.Size(32, 20)
        Me.txtCc1x.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtCc1x, "Clic derecho para consultar cuentas")
        '
        'cmnuCtaComp
        '
        Me.cmnuCtaComp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mniConCatComp})
        '
        'mniConCatComp
        '
        Me.mniConCatComp.Index = 0
        Me.mniConCatComp.Text = "&Consultar catálogo de cuentas"
        '
        'txtcc4x
        '
        Me.txtcc4x.Location = New System.Drawing.Point(104, 8)
        Me.txtcc4x.MaxLength = 4
        Me.txtcc4x.Name = "txtcc4x"
        Me.txtcc4x.Size = New System.Drawing.Size(32, 20)
        Me.txtcc4x.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtcc4x, "SubCuenta3")
        '
        'txtcc3x
        '
        Me.txtcc3x.Location = New System.Drawing.Point(72, 8)
        Me.txtcc3x.MaxLength = 4
        Me.txtcc3x.Name = "txtcc3x"
        Me.txtcc3x.Size = New System.Drawing.Size(32, 20)
        Me.txtcc3x.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtcc3x, "SubCuenta2")
        '
        'txtcc2x
        '
        Me.txtcc2x.Location = New System.Drawing.Point(40, 8)
        Me.txtcc2x.MaxLength = 4
        Me.txtcc2x.Name = "txtcc2x"
        Me.txtcc2x.Size = New System.Drawing.Size(32, 20)
        Me.txtcc2x.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtcc2x, "SubCuenta1")
        '
        'lblSub3x
        '
        Me.lblSub3x.AutoSize = True
        Me.lblSub3x.ForeColor = System.Drawing.Color.Red
        Me.lblSub3x.Location = New System.Drawing.Point(16, 57)
        Me.lblSub3x.Name = "lblSub3x"
        Me.lblSub3x.Size = New System.Drawing.Size(59, 13)
        Me.lblSub3x.TabIndex = 64
        Me.lblSub3x.Text = "BANAMEX"
        Me.lblSub3x.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSub3x, "Sub Cuenta 3")
        '
        'lblSub2x
        '
        Me.lblSub2x.AutoSize = True
        Me.lblSub2x.ForeColor = System.Drawing.Color.Green
        Me.lblSub2x.Location = New System.Drawing.Point(16, 41)
        Me.lblSub2x.Name = "lblSub2x"
        Me.lblSub2x.Size = New System.Drawing.Size(111, 13)
        Me.lblSub2x.TabIndex = 63
        Me.lblSub2x.Text = "MONEDA NACIONAL"
        Me.lblSub2x.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSub2x, "Sub Cuenta 2")
        '
        'lblSub1x
        '
        Me.lblSub1x.AutoSize = True
        Me.lblSub1x.ForeColor = System.Drawing.Color.Blue
        Me.lblSub1x.Location = New System.Drawing.Point(16, 25)
        Me.lblSub1x.Name = "lblSub1x"
        Me.lblSub1x.Size = New System.Drawing.Size(48, 13)
        Me.lblSub1x.TabIndex = 62
        Me.lblSub1x.Text = "MATRIZ"
        Me.lblSub1x.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSub1x, "Sub Cuenta 1")
        '
        'lblMayorx
        '
        Me.lblMayorx.AutoSize = True
        Me.lblMayorx.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMayorx.ForeColor = System.Drawing.Color.DarkOrange
        Me.lblMayorx.Location = New System.Drawing.Point(16, 11)
        Me.lblMayorx.Name = "lblMayorx"
        Me.lblMayorx.Size = New System.Drawing.Size(57, 13)
        Me.lblMayorx.TabIndex = 61
        Me.lblMayorx.Text = "BANCOS"
        Me.lblMayorx.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblMayorx, "Cuenta de Mayor")
        '
        'Label22
        '
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label22.Location = New System.Drawing.Point(40, 8)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(400, 16)
        Me.Label22.TabIndex = 80
        Me.Label22.Text = "Descripción de la zona para clasificación contable"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label22, "Descripción de la zona para clasificación contable ")
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(8, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(32, 16)
        Me.Label12.TabIndex = 50
        Me.Label12.Text = "Zon"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label12, "Zona para clasificación contable de ingresos")
        '
        'lblZon
        '
        Me.lblZon.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblZon.Location = New System.Drawing.Point(40, 24)
        Me.lblZon.Name = "lblZon"
        Me.lblZon.Size = New System.Drawing.Size(400, 20)
        Me.lblZon.TabIndex = 49
        Me.lblZon.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblZon, "Nombre de la zona para clasificación contable")
        '
        'txtZon
        '
        Me.txtZon.ContextMenu = Me.cmnuZon
        Me.txtZon.Location = New System.Drawing.Point(8, 24)
        Me.txtZon.MaxLength = 3
        Me.txtZon.Name = "txtZon"
        Me.txtZon.Size = New System.Drawing.Size(32, 20)
        Me.txtZon.TabIndex = 0
        Me.txtZon.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtZon, "Clic derecho para consultar zonas")
        '
        'cmnuZon
        '
        Me.cmnuZon.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConZon, Me.mnuAltZon})
        '
        'mnuConZon
        '
        Me.mnuConZon.Index = 0
        Me.mnuConZon.Text = "Consultar zonas"
        '
        'mnuAltZon
        '
        Me.mnuAltZon.Index = 1
        Me.mnuAltZon.Text = "Alta de zonas"
        '
        'Label27
        '
        Me.Label27.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label27.Location = New System.Drawing.Point(13, 56)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(65, 20)
        Me.Label27.TabIndex = 51
        Me.Label27.Text = "Comercial"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label27, "Nombre Comercial")
        '
        'txtNomCom
        '
        Me.txtNomCom.Location = New System.Drawing.Point(78, 56)
        Me.txtNomCom.MaxLength = 80
        Me.txtNomCom.Name = "txtNomCom"
        Me.txtNomCom.Size = New System.Drawing.Size(352, 20)
        Me.txtNomCom.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtNomCom, "Nombre del cliente")
        '
        'txtDias
        '
        Me.txtDias.Location = New System.Drawing.Point(78, 36)
        Me.txtDias.Name = "txtDias"
        Me.txtDias.Size = New System.Drawing.Size(24, 20)
        Me.txtDias.TabIndex = 2
        Me.txtDias.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtDias, "Días de crédito")
        '
        'txtCre
        '
        Me.txtCre.Location = New System.Drawing.Point(302, 36)
        Me.txtCre.MaxLength = 12
        Me.txtCre.Name = "txtCre"
        Me.txtCre.Size = New System.Drawing.Size(80, 20)
        Me.txtCre.TabIndex = 3
        Me.txtCre.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCre, "Límite de crédito")
        '
        'Label14
        '
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(13, 36)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(65, 20)
        Me.Label14.TabIndex = 70
        Me.Label14.Text = "Días"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label14, "Días de crédito")
        '
        'Label15
        '
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(206, 36)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(96, 20)
        Me.Label15.TabIndex = 70
        Me.Label15.Text = "Crédito"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label15, "Límite de crédito")
        '
        'Label28
        '
        Me.Label28.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label28.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label28.Location = New System.Drawing.Point(8, 8)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(72, 20)
        Me.Label28.TabIndex = 36
        Me.Label28.Text = "País"
        Me.ToolTip1.SetToolTip(Me.Label28, "país de residencia (DIOT)")
        '
        'lblPais
        '
        Me.lblPais.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPais.Location = New System.Drawing.Point(104, 8)
        Me.lblPais.Name = "lblPais"
        Me.lblPais.Size = New System.Drawing.Size(322, 20)
        Me.lblPais.TabIndex = 48
        Me.lblPais.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPais, " País de residencia (DIOT)")
        '
        'txtPais
        '
        Me.txtPais.ContextMenu = Me.cmnuPais
        Me.txtPais.Location = New System.Drawing.Point(80, 8)
        Me.txtPais.MaxLength = 3
        Me.txtPais.Name = "txtPais"
        Me.txtPais.Size = New System.Drawing.Size(24, 20)
        Me.txtPais.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtPais, " País de residencia (DIOT)")
        '
        'cmnuPais
        '
        Me.cmnuPais.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConPais})
        '
        'mnuConPais
        '
        Me.mnuConPais.Index = 0
        Me.mnuConPais.Text = "Consultar Países"
        '
        'txtNac
        '
        Me.txtNac.Location = New System.Drawing.Point(80, 28)
        Me.txtNac.MaxLength = 30
        Me.txtNac.Name = "txtNac"
        Me.txtNac.Size = New System.Drawing.Size(224, 20)
        Me.txtNac.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtNac, "Nacionalidad")
        '
        'Label30
        '
        Me.Label30.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label30.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label30.Location = New System.Drawing.Point(8, 28)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(72, 20)
        Me.Label30.TabIndex = 50
        Me.Label30.Text = "Nacionalidad"
        Me.ToolTip1.SetToolTip(Me.Label30, "Nacionalidad")
        '
        'Label29
        '
        Me.Label29.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label29.Location = New System.Drawing.Point(13, 56)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(65, 20)
        Me.Label29.TabIndex = 64
        Me.Label29.Text = "CC"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label29, "Con copia para")
        '
        'txtCC
        '
        Me.txtCC.Location = New System.Drawing.Point(78, 56)
        Me.txtCC.MaxLength = 80
        Me.txtCC.Name = "txtCC"
        Me.txtCC.Size = New System.Drawing.Size(352, 20)
        Me.txtCC.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtCC, "Con copia para")
        '
        'Label32
        '
        Me.Label32.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label32.Location = New System.Drawing.Point(238, 76)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(70, 20)
        Me.Label32.TabIndex = 37
        Me.Label32.Text = "Cuenta Bco"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label32, "Cuenta bancaria para transferencias")
        '
        'txtCtaBan
        '
        Me.txtCtaBan.Location = New System.Drawing.Point(308, 76)
        Me.txtCtaBan.MaxLength = 20
        Me.txtCtaBan.Name = "txtCtaBan"
        Me.txtCtaBan.Size = New System.Drawing.Size(122, 20)
        Me.txtCtaBan.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtCtaBan, "Cuenta bancaria para transferencias")
        '
        'txtCveSat
        '
        Me.txtCveSat.ContextMenuStrip = Me.cmsConBanSat
        Me.txtCveSat.Location = New System.Drawing.Point(78, 76)
        Me.txtCveSat.MaxLength = 3
        Me.txtCveSat.Name = "txtCveSat"
        Me.txtCveSat.Size = New System.Drawing.Size(26, 20)
        Me.txtCveSat.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtCveSat, "Clic derecho para consultar catálogo de bancos SAT")
        '
        'cmsConBanSat
        '
        Me.cmsConBanSat.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmsBancosSat})
        Me.cmsConBanSat.Name = "cmsConBanSat"
        Me.cmsConBanSat.Size = New System.Drawing.Size(191, 26)
        '
        'cmsBancosSat
        '
        Me.cmsBancosSat.Name = "cmsBancosSat"
        Me.cmsBancosSat.Size = New System.Drawing.Size(190, 22)
        Me.cmsBancosSat.Text = "&Consultar Bancos SAT"
        '
        'lblCveSat
        '
        Me.lblCveSat.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCveSat.Location = New System.Drawing.Point(104, 76)
        Me.lblCveSat.Name = "lblCveSat"
        Me.lblCveSat.Size = New System.Drawing.Size(134, 20)
        Me.lblCveSat.TabIndex = 82
        Me.lblCveSat.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCveSat, "Nombre del banco SAT para transferencias")
        '
        'Label31
        '
        Me.Label31.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label31.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label31.Location = New System.Drawing.Point(13, 76)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(65, 20)
        Me.Label31.TabIndex = 36
        Me.Label31.Text = "Banco Sat"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label31, "Banco SAT para transferencias")
        '
        'lblSub3y
        '
        Me.lblSub3y.AutoSize = True
        Me.lblSub3y.ForeColor = System.Drawing.Color.Red
        Me.lblSub3y.Location = New System.Drawing.Point(16, 57)
        Me.lblSub3y.Name = "lblSub3y"
        Me.lblSub3y.Size = New System.Drawing.Size(59, 13)
        Me.lblSub3y.TabIndex = 64
        Me.lblSub3y.Text = "BANAMEX"
        Me.lblSub3y.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSub3y, "Sub Cuenta 3")
        '
        'lblSub2y
        '
        Me.lblSub2y.AutoSize = True
        Me.lblSub2y.ForeColor = System.Drawing.Color.Green
        Me.lblSub2y.Location = New System.Drawing.Point(16, 41)
        Me.lblSub2y.Name = "lblSub2y"
        Me.lblSub2y.Size = New System.Drawing.Size(111, 13)
        Me.lblSub2y.TabIndex = 63
        Me.lblSub2y.Text = "MONEDA NACIONAL"
        Me.lblSub2y.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSub2y, "Sub Cuenta 2")
        '
        'lblSub1y
        '
        Me.lblSub1y.AutoSize = True
        Me.lblSub1y.ForeColor = System.Drawing.Color.Blue
        Me.lblSub1y.Location = New System.Drawing.Point(16, 25)
        Me.lblSub1y.Name = "lblSub1y"
        Me.lblSub1y.Size = New System.Drawing.Size(48, 13)
        Me.lblSub1y.TabIndex = 62
        Me.lblSub1y.Text = "MATRIZ"
        Me.lblSub1y.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSub1y, "Sub Cuenta 1")
        '
        'lblMayory
        '
        Me.lblMayory.AutoSize = True
        Me.lblMayory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMayory.ForeColor = System.Drawing.Color.DarkOrange
        Me.lblMayory.Location = New System.Drawing.Point(16, 11)
        Me.lblMayory.Name = "lblMayory"
        Me.lblMayory.Size = New System.Drawing.Size(57, 13)
        Me.lblMayory.TabIndex = 61
        Me.lblMayory.Text = "BANCOS"
        Me.lblMayory.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblMayory, "Cuenta de Mayor")
        '
        'txtcc4y
        '
        Me.txtcc4y.Location = New System.Drawing.Point(104, 8)
        Me.txtcc4y.MaxLength = 4
        Me.txtcc4y.Name = "txtcc4y"
        Me.txtcc4y.Size = New System.Drawing.Size(32, 20)
        Me.txtcc4y.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtcc4y, "SubCuenta3")
        '
        'txtcc3y
        '
        Me.txtcc3y.Location = New System.Drawing.Point(72, 8)
        Me.txtcc3y.MaxLength = 4
        Me.txtcc3y.Name = "txtcc3y"
        Me.txtcc3y.Size = New System.Drawing.Size(32, 20)
        Me.txtcc3y.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtcc3y, "SubCuenta2")
        '
        'txtcc2y
        '
        Me.txtcc2y.Location = New System.Drawing.Point(40, 8)
        Me.txtcc2y.MaxLength = 4
        Me.txtcc2y.Name = "txtcc2y"
        Me.txtcc2y.Size = New System.Drawing.Size(32, 20)
        Me.txtcc2y.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtcc2y, "SubCuenta1")
        '
        'chkDlls
        '
        Me.chkDlls.AutoSize = True
        Me.chkDlls.Location = New System.Drawing.Point(24, 70)
        Me.chkDlls.Name = "chkDlls"
        Me.chkDlls.Size = New System.Drawing.Size(62, 17)
        Me.chkDlls.TabIndex = 68
        Me.chkDlls.Text = "Dólares"
        Me.ToolTip1.SetToolTip(Me.chkDlls, "Habilitar cuenta complementaria de dólares")
        Me.chkDlls.UseVisualStyleBackColor = True
        '
        'chkEuros
        '
        Me.chkEuros.AutoSize = True
        Me.chkEuros.Location = New System.Drawing.Point(24, 71)
        Me.chkEuros.Name = "chkEuros"
        Me.chkEuros.Size = New System.Drawing.Size(53, 17)
        Me.chkEuros.TabIndex = 69
        Me.chkEuros.Text = "Euros"
        Me.ToolTip1.SetToolTip(Me.chkEuros, "Habilitar cuenta complementaria de Euros")
        Me.chkEuros.UseVisualStyleBackColor = True
        '
        'cmsCtaCompEuro
        '
        Me.cmsCtaCompEuro.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarCatalogoDeCuentasToolStripMenuItem})
        Me.cmsCtaCompEuro.Name = "ContextMenuStrip1"
        Me.cmsCtaCompEuro.Size = New System.Drawing.Size(235, 26)
        '
        'ConsultarCatalogoDeCuentasToolStripMenuItem
        '
        Me.ConsultarCatalogoDeCuentasToolStripMenuItem.Name = "ConsultarCatalogoDeCuentasToolStripMenuItem"
        Me.ConsultarCatalogoDeCuentasToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.ConsultarCatalogoDeCuentasToolStripMenuItem.Text = "&Consultar catálogo de cuentas"
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton2, Me.ttbaSep1, Me.btbaConsultarClientes, Me.ToolBarButton5, Me.Seleccion, Me.ToolBarButton1, Me.ToolBarButton6, Me.ToolBarButton7, Me.ToolBarButton8, Me.ToolBarButton9, Me.Grabar, Me.ToolBarButton11, Me.Cancelar, Me.ToolBarButton13, Me.Borrar, Me.ToolBarButton3, Me.ToolBarButton4, Me.ToolBarButton10, Me.Limpiar})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(910, 28)
        Me.tbaPrincipal.TabIndex = 30
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ttbaSep1
        '
        Me.ttbaSep1.Name = "ttbaSep1"
        Me.ttbaSep1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'btbaConsultarClientes
        '
        Me.btbaConsultarClientes.ImageIndex = 0
        Me.btbaConsultarClientes.Name = "btbaConsultarClientes"
        Me.btbaConsultarClientes.ToolTipText = "Consultar proveedores"
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.Name = "ToolBarButton5"
        Me.ToolBarButton5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Seleccion
        '
        Me.Seleccion.ImageIndex = 10
        Me.Seleccion.Name = "Seleccion"
        Me.Seleccion.ToolTipText = "Asignar selección (mas de 10)"
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton6
        '
        Me.ToolBarButton6.Name = "ToolBarButton6"
        Me.ToolBarButton6.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton7
        '
        Me.ToolBarButton7.Name = "ToolBarButton7"
        Me.ToolBarButton7.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton8
        '
        Me.ToolBarButton8.Name = "ToolBarButton8"
        Me.ToolBarButton8.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton9
        '
        Me.ToolBarButton9.Name = "ToolBarButton9"
        Me.ToolBarButton9.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Grabar
        '
        Me.Grabar.ImageIndex = 5
        Me.Grabar.Name = "Grabar"
        Me.Grabar.ToolTipText = "Grabar"
        '
        'ToolBarButton11
        '
        Me.ToolBarButton11.Name = "ToolBarButton11"
        Me.ToolBarButton11.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Cancelar
        '
        Me.Cancelar.ImageIndex = 6
        Me.Cancelar.Name = "Cancelar"
        Me.Cancelar.ToolTipText = "Cancelar"
        '
        'ToolBarButton13
        '
        Me.ToolBarButton13.Name = "ToolBarButton13"
        Me.ToolBarButton13.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Borrar
        '
        Me.Borrar.ImageIndex = 7
        Me.Borrar.Name = "Borrar"
        Me.Borrar.ToolTipText = "Borrar"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.Name = "ToolBarButton4"
        Me.ToolBarButton4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton10
        '
        Me.ToolBarButton10.Name = "ToolBarButton10"
        Me.ToolBarButton10.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Limpiar
        '
        Me.Limpiar.ImageIndex = 11
        Me.Limpiar.Name = "Limpiar"
        Me.Limpiar.ToolTipText = "Borrar cuenta contable"
        '
        'imlToolBar
        '
        Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Controls.Add(Me.txtNomCom)
        Me.GroupBox1.Controls.Add(Me.txtNom)
        Me.GroupBox1.Controls.Add(Me.txtRfc)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtPrv)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.txtDom)
        Me.GroupBox1.Controls.Add(Me.txtCol)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.txtCiu)
        Me.GroupBox1.Controls.Add(Me.lblCiu)
        Me.GroupBox1.Controls.Add(Me.txtCp)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(442, 141)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(13, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 20)
        Me.Label5.TabIndex = 30
        Me.Label5.Text = "Proveedor"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.lblCveSat)
        Me.GroupBox5.Controls.Add(Me.Label32)
        Me.GroupBox5.Controls.Add(Me.Label29)
        Me.GroupBox5.Controls.Add(Me.txtCveSat)
        Me.GroupBox5.Controls.Add(Me.txtCC)
        Me.GroupBox5.Controls.Add(Me.txtCtaBan)
        Me.GroupBox5.Controls.Add(Me.Label31)
        Me.GroupBox5.Controls.Add(Me.Label2)
        Me.GroupBox5.Controls.Add(Me.txtTel)
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Controls.Add(Me.txtFax)
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Controls.Add(Me.txtEma)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 174)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(442, 109)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtDias)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.txtCre)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.txtFol)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.txtCur)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 286)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(442, 65)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cmbTipOpe)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.cmbTipTer)
        Me.GroupBox3.Location = New System.Drawing.Point(10, 371)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(440, 64)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "DIOT - declaración informativa de operaciones con terceros"
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label8.Location = New System.Drawing.Point(208, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(216, 16)
        Me.Label8.TabIndex = 41
        Me.Label8.Text = "Tipo de operación"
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
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.lblGpo)
        Me.GroupBox6.Controls.Add(Me.Label1)
        Me.GroupBox6.Controls.Add(Me.txtGpo)
        Me.GroupBox6.Controls.Add(Me.Label17)
        Me.GroupBox6.Controls.Add(Me.fraSel)
        Me.GroupBox6.Controls.Add(Me.Label6)
        Me.GroupBox6.Controls.Add(Me.grdSel)
        Me.GroupBox6.Controls.Add(Me.Label11)
        Me.GroupBox6.Location = New System.Drawing.Point(456, 80)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(448, 120)
        Me.GroupBox6.TabIndex = 5
        Me.GroupBox6.TabStop = False
        '
        'fraSel
        '
        Me.fraSel.Controls.Add(Me.CheckBox10)
        Me.fraSel.Controls.Add(Me.CheckBox9)
        Me.fraSel.Controls.Add(Me.CheckBox8)
        Me.fraSel.Controls.Add(Me.CheckBox7)
        Me.fraSel.Controls.Add(Me.CheckBox6)
        Me.fraSel.Controls.Add(Me.CheckBox5)
        Me.fraSel.Controls.Add(Me.CheckBox4)
        Me.fraSel.Controls.Add(Me.CheckBox3)
        Me.fraSel.Controls.Add(Me.CheckBox2)
        Me.fraSel.Controls.Add(Me.CheckBox1)
        Me.fraSel.Location = New System.Drawing.Point(8, 80)
        Me.fraSel.Name = "fraSel"
        Me.fraSel.Size = New System.Drawing.Size(176, 32)
        Me.fraSel.TabIndex = 11
        Me.fraSel.TabStop = False
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(8, 64)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(176, 16)
        Me.Label6.TabIndex = 85
        Me.Label6.Text = "   1   2    3   4   5    6   7   8    9  10"
        '
        'grdSel
        '
        Me.grdSel.CaptionForeColor = System.Drawing.Color.White
        Me.grdSel.CaptionVisible = False
        Me.grdSel.DataMember = ""
        Me.grdSel.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdSel.Location = New System.Drawing.Point(192, 16)
        Me.grdSel.Name = "grdSel"
        Me.grdSel.ReadOnly = True
        Me.grdSel.SelectionBackColor = System.Drawing.SystemColors.ActiveBorder
        Me.grdSel.Size = New System.Drawing.Size(248, 96)
        Me.grdSel.TabIndex = 86
        Me.grdSel.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdSel
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.CveC, Me.DescC})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "grdSel"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'CveC
        '
        Me.CveC.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.CveC.Format = ""
        Me.CveC.FormatInfo = Nothing
        Me.CveC.HeaderText = "Clave"
        Me.CveC.MappingName = "aCve"
        Me.CveC.NullText = ""
        Me.CveC.ReadOnly = True
        Me.CveC.Width = 40
        '
        'DescC
        '
        Me.DescC.Format = ""
        Me.DescC.FormatInfo = Nothing
        Me.DescC.HeaderText = "          Selección"
        Me.DescC.MappingName = "aDes"
        Me.DescC.NullText = ""
        Me.DescC.ReadOnly = True
        Me.DescC.Width = 150
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Location = New System.Drawing.Point(40, 32)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(144, 20)
        Me.Label11.TabIndex = 87
        '
        'fraCtaContab
        '
        Me.fraCtaContab.Controls.Add(Me.fraCta2)
        Me.fraCtaContab.Controls.Add(Me.fraCta)
        Me.fraCtaContab.Location = New System.Drawing.Point(456, 200)
        Me.fraCtaContab.Name = "fraCtaContab"
        Me.fraCtaContab.Size = New System.Drawing.Size(448, 96)
        Me.fraCtaContab.TabIndex = 6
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
        Me.fraCta.TabIndex = 7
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
        'fraCtaContabx
        '
        Me.fraCtaContabx.Controls.Add(Me.chkDlls)
        Me.fraCtaContabx.Controls.Add(Me.fraCom2)
        Me.fraCtaContabx.Controls.Add(Me.fraCom)
        Me.fraCtaContabx.Location = New System.Drawing.Point(456, 296)
        Me.fraCtaContabx.Name = "fraCtaContabx"
        Me.fraCtaContabx.Size = New System.Drawing.Size(448, 96)
        Me.fraCtaContabx.TabIndex = 8
        Me.fraCtaContabx.TabStop = False
        '
        'fraCom2
        '
        Me.fraCom2.Controls.Add(Me.lblSub3x)
        Me.fraCom2.Controls.Add(Me.lblSub2x)
        Me.fraCom2.Controls.Add(Me.lblSub1x)
        Me.fraCom2.Controls.Add(Me.lblMayorx)
        Me.fraCom2.Controls.Add(Me.Label13)
        Me.fraCom2.Location = New System.Drawing.Point(168, 8)
        Me.fraCom2.Name = "fraCom2"
        Me.fraCom2.Size = New System.Drawing.Size(272, 80)
        Me.fraCom2.TabIndex = 67
        Me.fraCom2.TabStop = False
        '
        'Label13
        '
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label13.Location = New System.Drawing.Point(8, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(256, 67)
        Me.Label13.TabIndex = 57
        '
        'fraCom
        '
        Me.fraCom.Controls.Add(Me.Label16)
        Me.fraCom.Controls.Add(Me.fraCuentaX)
        Me.fraCom.Location = New System.Drawing.Point(8, 8)
        Me.fraCom.Name = "fraCom"
        Me.fraCom.Size = New System.Drawing.Size(160, 56)
        Me.fraCom.TabIndex = 10
        Me.fraCom.TabStop = False
        '
        'Label16
        '
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label16.Location = New System.Drawing.Point(8, 8)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(144, 16)
        Me.Label16.TabIndex = 63
        Me.Label16.Text = "Complementaria Dólares"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'fraCuentaX
        '
        Me.fraCuentaX.Controls.Add(Me.txtCc1x)
        Me.fraCuentaX.Controls.Add(Me.txtcc4x)
        Me.fraCuentaX.Controls.Add(Me.txtcc3x)
        Me.fraCuentaX.Controls.Add(Me.txtcc2x)
        Me.fraCuentaX.Location = New System.Drawing.Point(8, 19)
        Me.fraCuentaX.Name = "fraCuentaX"
        Me.fraCuentaX.Size = New System.Drawing.Size(144, 32)
        Me.fraCuentaX.TabIndex = 9
        Me.fraCuentaX.TabStop = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label22)
        Me.GroupBox7.Controls.Add(Me.Label12)
        Me.GroupBox7.Controls.Add(Me.lblZon)
        Me.GroupBox7.Controls.Add(Me.txtZon)
        Me.GroupBox7.Location = New System.Drawing.Point(456, 32)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(448, 48)
        Me.GroupBox7.TabIndex = 4
        Me.GroupBox7.TabStop = False
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.txtNac)
        Me.GroupBox8.Controls.Add(Me.lblPais)
        Me.GroupBox8.Controls.Add(Me.txtPais)
        Me.GroupBox8.Controls.Add(Me.Label28)
        Me.GroupBox8.Controls.Add(Me.Label30)
        Me.GroupBox8.Location = New System.Drawing.Point(8, 441)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(442, 53)
        Me.GroupBox8.TabIndex = 10
        Me.GroupBox8.TabStop = False
        '
        'fraCtaContaby
        '
        Me.fraCtaContaby.Controls.Add(Me.chkEuros)
        Me.fraCtaContaby.Controls.Add(Me.GroupBox9)
        Me.fraCtaContaby.Controls.Add(Me.fraEuro)
        Me.fraCtaContaby.Location = New System.Drawing.Point(456, 398)
        Me.fraCtaContaby.Name = "fraCtaContaby"
        Me.fraCtaContaby.Size = New System.Drawing.Size(448, 96)
        Me.fraCtaContaby.TabIndex = 9
        Me.fraCtaContaby.TabStop = False
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.lblSub3y)
        Me.GroupBox9.Controls.Add(Me.lblSub2y)
        Me.GroupBox9.Controls.Add(Me.lblSub1y)
        Me.GroupBox9.Controls.Add(Me.lblMayory)
        Me.GroupBox9.Controls.Add(Me.Label37)
        Me.GroupBox9.Location = New System.Drawing.Point(168, 8)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(272, 80)
        Me.GroupBox9.TabIndex = 67
        Me.GroupBox9.TabStop = False
        '
        'Label37
        '
        Me.Label37.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label37.Location = New System.Drawing.Point(8, 8)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(256, 67)
        Me.Label37.TabIndex = 57
        '
        'fraEuro
        '
        Me.fraEuro.Controls.Add(Me.Label38)
        Me.fraEuro.Controls.Add(Me.fraCuentaY)
        Me.fraEuro.Location = New System.Drawing.Point(8, 8)
        Me.fraEuro.Name = "fraEuro"
        Me.fraEuro.Size = New System.Drawing.Size(160, 56)
        Me.fraEuro.TabIndex = 10
        Me.fraEuro.TabStop = False
        '
        'Label38
        '
        Me.Label38.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label38.Location = New System.Drawing.Point(8, 8)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(144, 16)
        Me.Label38.TabIndex = 63
        Me.Label38.Text = "Complementaria Euros"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'fraCuentaY
        '
        Me.fraCuentaY.Controls.Add(Me.txtcc1y)
        Me.fraCuentaY.Controls.Add(Me.txtcc4y)
        Me.fraCuentaY.Controls.Add(Me.txtcc3y)
        Me.fraCuentaY.Controls.Add(Me.txtcc2y)
        Me.fraCuentaY.Location = New System.Drawing.Point(8, 19)
        Me.fraCuentaY.Name = "fraCuentaY"
        Me.fraCuentaY.Size = New System.Drawing.Size(144, 32)
        Me.fraCuentaY.TabIndex = 9
        Me.fraCuentaY.TabStop = False
        '
        'txtcc1y
        '
        Me.txtcc1y.ContextMenuStrip = Me.cmsCtaCompEuro
        Me.txtcc1y.Location = New System.Drawing.Point(8, 8)
        Me.txtcc1y.MaxLength = 4
        Me.txtcc1y.Name = "txtcc1y"
        Me.txtcc1y.Size = New System.Drawing.Size(32, 20)
        Me.txtcc1y.TabIndex = 4
        '
        'frmDot_AltaProv
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(910, 556)
        Me.Controls.Add(Me.fraCtaContaby)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.fraCtaContabx)
        Me.Controls.Add(Me.fraCtaContab)
        Me.Controls.Add(Me.lblMsgBD)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.PicLogo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDot_AltaProv"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema DIOT - Alta de Proveedores"
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsConBanSat.ResumeLayout(False)
        Me.cmsCtaCompEuro.ResumeLayout(False)
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.fraSel.ResumeLayout(False)
        CType(Me.grdSel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraCtaContab.ResumeLayout(False)
        Me.fraCta2.ResumeLayout(False)
        Me.fraCta2.PerformLayout()
        Me.fraCta.ResumeLayout(False)
        Me.fraCuenta.ResumeLayout(False)
        Me.fraCuenta.PerformLayout()
        Me.fraCtaContabx.ResumeLayout(False)
        Me.fraCtaContabx.PerformLayout()
        Me.fraCom2.ResumeLayout(False)
        Me.fraCom2.PerformLayout()
        Me.fraCom.ResumeLayout(False)
        Me.fraCuentaX.ResumeLayout(False)
        Me.fraCuentaX.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.fraCtaContaby.ResumeLayout(False)
        Me.fraCtaContaby.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.fraEuro.ResumeLayout(False)
        Me.fraCuentaY.ResumeLayout(False)
        Me.fraCuentaY.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
