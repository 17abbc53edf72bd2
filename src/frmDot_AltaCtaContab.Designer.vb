<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDot_AltaCtaContab
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDot_AltaCtaContab))
        Me.txtDesc = New System.Windows.Forms.TextBox
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.ttbaSep1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton10 = New System.Windows.Forms.ToolBarButton
        Me.ConsultarCuentas = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton7 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton8 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton9 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.Grabar = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton11 = New System.Windows.Forms.ToolBarButton
        Me.Cancelar = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton13 = New System.Windows.Forms.ToolBarButton
        Me.Borrar = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
        Me.AltaCec = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton14 = New System.Windows.Forms.ToolBarButton
        Me.AsignaCec = New System.Windows.Forms.ToolBarButton
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.fraCta = New System.Windows.Forms.GroupBox
        Me.txtCc1 = New System.Windows.Forms.TextBox
        Me.cmnCatCta = New System.Windows.Forms.ContextMenu
        Me.cmnuConCatCta = New System.Windows.Forms.MenuItem
        Me.txtCc4 = New System.Windows.Forms.TextBox
        Me.txtCc3 = New System.Windows.Forms.TextBox
        Me.txtCc2 = New System.Windows.Forms.TextBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmbTip = New System.Windows.Forms.ComboBox
        Me.cmbNat = New System.Windows.Forms.ComboBox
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
        Me.lblSub2 = New System.Windows.Forms.Label
        Me.lblSub1 = New System.Windows.Forms.Label
        Me.lblMayor = New System.Windows.Forms.Label
        Me.lblSub3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtCodAgr = New System.Windows.Forms.TextBox
        Me.cmsCatSat = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConCatSat = New System.Windows.Forms.ToolStripMenuItem
        Me.btnGrabarNivInf = New System.Windows.Forms.Button
        Me.lblMon = New System.Windows.Forms.Label
        Me.txtMon = New System.Windows.Forms.TextBox
        Me.cmsCatMon = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarCatalogoDeMonedasSATToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.lblDesMon = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmbStaUuid = New System.Windows.Forms.ComboBox
        Me.btnGrabarNivInfUuid = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblMsg = New System.Windows.Forms.Label
        Me.grdCen = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Clave = New QuaneNix.DataGridTextBoxColumnNoActiveCell
        Me.Nombre = New QuaneNix.DataGridTextBoxColumnNoActiveCell
        Me.Label3 = New System.Windows.Forms.Label
        Me.fraCC = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblTip = New System.Windows.Forms.Label
        Me.lblNat = New System.Windows.Forms.Label
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraCta.SuspendLayout()
        Me.cmsCatSat.SuspendLayout()
        Me.cmsCatMon.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdCen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraCC.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtDesc
        '
        Me.txtDesc.Location = New System.Drawing.Point(104, 96)
        Me.txtDesc.MaxLength = 80
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(432, 20)
        Me.txtDesc.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtDesc, "Descripción de la cuenta contable")
        '
        'imlToolBar
        '
        Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ttbaSep1, Me.ToolBarButton10, Me.ConsultarCuentas, Me.ToolBarButton6, Me.ToolBarButton7, Me.ToolBarButton8, Me.ToolBarButton9, Me.ToolBarButton1, Me.Grabar, Me.ToolBarButton11, Me.Cancelar, Me.ToolBarButton13, Me.Borrar, Me.ToolBarButton2, Me.ToolBarButton3, Me.ToolBarButton4, Me.ToolBarButton5, Me.AltaCec, Me.ToolBarButton14, Me.AsignaCec})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(566, 28)
        Me.tbaPrincipal.TabIndex = 37
        '
        'ttbaSep1
        '
        Me.ttbaSep1.Name = "ttbaSep1"
        Me.ttbaSep1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton10
        '
        Me.ToolBarButton10.Name = "ToolBarButton10"
        Me.ToolBarButton10.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ConsultarCuentas
        '
        Me.ConsultarCuentas.ImageIndex = 11
        Me.ConsultarCuentas.Name = "ConsultarCuentas"
        Me.ConsultarCuentas.ToolTipText = "Consultar catálogo de cuentas"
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
        'ToolBarButton1
        '
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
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
        'ToolBarButton2
        '
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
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
        'ToolBarButton5
        '
        Me.ToolBarButton5.Name = "ToolBarButton5"
        Me.ToolBarButton5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'AltaCec
        '
        Me.AltaCec.ImageIndex = 12
        Me.AltaCec.Name = "AltaCec"
        Me.AltaCec.ToolTipText = "Alta de centros de costo"
        '
        'ToolBarButton14
        '
        Me.ToolBarButton14.Name = "ToolBarButton14"
        Me.ToolBarButton14.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'AsignaCec
        '
        Me.AsignaCec.ImageIndex = 13
        Me.AsignaCec.Name = "AsignaCec"
        Me.AsignaCec.ToolTipText = "Asignar centros de costo"
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 314)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 38
        Me.PicLogo.TabStop = False
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 20)
        Me.Label1.TabIndex = 39
        Me.Label1.Text = "Cuenta contable"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(8, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 20)
        Me.Label2.TabIndex = 40
        Me.Label2.Text = "Descripción"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'fraCta
        '
        Me.fraCta.Controls.Add(Me.txtCc1)
        Me.fraCta.Controls.Add(Me.txtCc4)
        Me.fraCta.Controls.Add(Me.txtCc3)
        Me.fraCta.Controls.Add(Me.txtCc2)
        Me.fraCta.Location = New System.Drawing.Point(104, 16)
        Me.fraCta.Name = "fraCta"
        Me.fraCta.Size = New System.Drawing.Size(144, 32)
        Me.fraCta.TabIndex = 0
        Me.fraCta.TabStop = False
        '
        'txtCc1
        '
        Me.txtCc1.ContextMenu = Me.cmnCatCta
        Me.txtCc1.Location = New System.Drawing.Point(8, 8)
        Me.txtCc1.MaxLength = 4
        Me.txtCc1.Name = "txtCc1"
        Me.txtCc1.Size = New System.Drawing.Size(32, 20)
        Me.txtCc1.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtCc1, "Clic derecho para consultar cuentas")
        '
        'cmnCatCta
        '
        Me.cmnCatCta.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuConCatCta})
        '
        'cmnuConCatCta
        '
        Me.cmnuConCatCta.Index = 0
        Me.cmnuConCatCta.Text = "Consultar catálogo de cuentas"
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
        'cmbTip
        '
        Me.cmbTip.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTip.Items.AddRange(New Object() {"Balance", "Resultados", "Orden"})
        Me.cmbTip.Location = New System.Drawing.Point(104, 192)
        Me.cmbTip.Name = "cmbTip"
        Me.cmbTip.Size = New System.Drawing.Size(88, 21)
        Me.cmbTip.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.cmbTip, "Tipo de cuenta")
        '
        'cmbNat
        '
        Me.cmbNat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNat.Items.AddRange(New Object() {"Deudora", "Acreedora"})
        Me.cmbNat.Location = New System.Drawing.Point(200, 192)
        Me.cmbNat.Name = "cmbNat"
        Me.cmbNat.Size = New System.Drawing.Size(80, 21)
        Me.cmbNat.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.cmbNat, "Naturaleza de la cuenta")
        '
        'CheckBox10
        '
        Me.CheckBox10.Location = New System.Drawing.Point(152, 8)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox10.TabIndex = 58
        Me.ToolTip1.SetToolTip(Me.CheckBox10, "Centro de costo")
        '
        'CheckBox9
        '
        Me.CheckBox9.Location = New System.Drawing.Point(136, 8)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox9.TabIndex = 57
        Me.ToolTip1.SetToolTip(Me.CheckBox9, "Centro de costo")
        '
        'CheckBox8
        '
        Me.CheckBox8.Location = New System.Drawing.Point(120, 8)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox8.TabIndex = 56
        Me.ToolTip1.SetToolTip(Me.CheckBox8, "Centro de costo")
        '
        'CheckBox7
        '
        Me.CheckBox7.Location = New System.Drawing.Point(104, 8)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox7.TabIndex = 55
        Me.ToolTip1.SetToolTip(Me.CheckBox7, "Centro de costo")
        '
        'CheckBox6
        '
        Me.CheckBox6.Location = New System.Drawing.Point(88, 8)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox6.TabIndex = 54
        Me.ToolTip1.SetToolTip(Me.CheckBox6, "Centro de costo")
        '
        'CheckBox5
        '
        Me.CheckBox5.Location = New System.Drawing.Point(72, 8)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox5.TabIndex = 53
        Me.ToolTip1.SetToolTip(Me.CheckBox5, "Centro de costo")
        '
        'CheckBox4
        '
        Me.CheckBox4.Location = New System.Drawing.Point(56, 8)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox4.TabIndex = 52
        Me.ToolTip1.SetToolTip(Me.CheckBox4, "Centro de costo")
        '
        'CheckBox3
        '
        Me.CheckBox3.Location = New System.Drawing.Point(40, 8)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox3.TabIndex = 51
        Me.ToolTip1.SetToolTip(Me.CheckBox3, "Centro de costo")
        '
        'CheckBox2
        '
        Me.CheckBox2.Location = New System.Drawing.Point(24, 8)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox2.TabIndex = 50
        Me.ToolTip1.SetToolTip(Me.CheckBox2, "Centro de costo")
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(8, 8)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox1.TabIndex = 49
        Me.ToolTip1.SetToolTip(Me.CheckBox1, "Centro de costo")
        '
        'lblSub2
        '
        Me.lblSub2.AutoSize = True
        Me.lblSub2.ForeColor = System.Drawing.Color.Green
        Me.lblSub2.Location = New System.Drawing.Point(256, 53)
        Me.lblSub2.Name = "lblSub2"
        Me.lblSub2.Size = New System.Drawing.Size(111, 13)
        Me.lblSub2.TabIndex = 55
        Me.lblSub2.Text = "MONEDA NACIONAL"
        Me.lblSub2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSub2, "Sub Cuenta 2")
        '
        'lblSub1
        '
        Me.lblSub1.AutoSize = True
        Me.lblSub1.ForeColor = System.Drawing.Color.Blue
        Me.lblSub1.Location = New System.Drawing.Point(256, 38)
        Me.lblSub1.Name = "lblSub1"
        Me.lblSub1.Size = New System.Drawing.Size(48, 13)
        Me.lblSub1.TabIndex = 54
        Me.lblSub1.Text = "MATRIZ"
        Me.lblSub1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSub1, "Sub Cuenta 1")
        '
        'lblMayor
        '
        Me.lblMayor.AutoSize = True
        Me.lblMayor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMayor.ForeColor = System.Drawing.Color.DarkOrange
        Me.lblMayor.Location = New System.Drawing.Point(256, 24)
        Me.lblMayor.Name = "lblMayor"
        Me.lblMayor.Size = New System.Drawing.Size(57, 13)
        Me.lblMayor.TabIndex = 53
        Me.lblMayor.Text = "BANCOS"
        Me.lblMayor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblMayor, "Cuenta de Mayor")
        '
        'lblSub3
        '
        Me.lblSub3.AutoSize = True
        Me.lblSub3.ForeColor = System.Drawing.Color.Red
        Me.lblSub3.Location = New System.Drawing.Point(256, 69)
        Me.lblSub3.Name = "lblSub3"
        Me.lblSub3.Size = New System.Drawing.Size(59, 13)
        Me.lblSub3.TabIndex = 56
        Me.lblSub3.Text = "BANAMEX"
        Me.lblSub3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSub3, "Sub Cuenta 3")
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 50)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 20)
        Me.Label4.TabIndex = 57
        Me.Label4.Text = "Código Agrup SAT"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label4, "Codigo agupador del SAT")
        '
        'txtCodAgr
        '
        Me.txtCodAgr.ContextMenuStrip = Me.cmsCatSat
        Me.txtCodAgr.Location = New System.Drawing.Point(112, 50)
        Me.txtCodAgr.MaxLength = 80
        Me.txtCodAgr.Name = "txtCodAgr"
        Me.txtCodAgr.Size = New System.Drawing.Size(42, 20)
        Me.txtCodAgr.TabIndex = 4
        Me.txtCodAgr.Text = "252.17"
        Me.ToolTip1.SetToolTip(Me.txtCodAgr, "Clic derecho para consultar catálogo de código agrupador del SAT")
        '
        'cmsCatSat
        '
        Me.cmsCatSat.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConCatSat})
        Me.cmsCatSat.Name = "cmsCatSat"
        Me.cmsCatSat.Size = New System.Drawing.Size(218, 26)
        '
        'ConCatSat
        '
        Me.ConCatSat.Name = "ConCatSat"
        Me.ConCatSat.Size = New System.Drawing.Size(217, 22)
        Me.ConCatSat.Text = "Consultar catálogo del SAT"
        '
        'btnGrabarNivInf
        '
        Me.btnGrabarNivInf.Image = CType(resources.GetObject("btnGrabarNivInf.Image"), System.Drawing.Image)
        Me.btnGrabarNivInf.Location = New System.Drawing.Point(157, 48)
        Me.btnGrabarNivInf.Name = "btnGrabarNivInf"
        Me.btnGrabarNivInf.Size = New System.Drawing.Size(32, 23)
        Me.btnGrabarNivInf.TabIndex = 58
        Me.ToolTip1.SetToolTip(Me.btnGrabarNivInf, "Grabar código agrupador SAT en todos los niveles inferiores")
        Me.btnGrabarNivInf.UseVisualStyleBackColor = True
        '
        'lblMon
        '
        Me.lblMon.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMon.Location = New System.Drawing.Point(8, 245)
        Me.lblMon.Name = "lblMon"
        Me.lblMon.Size = New System.Drawing.Size(96, 20)
        Me.lblMon.TabIndex = 59
        Me.lblMon.Text = "Moneda"
        Me.lblMon.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblMon, "Moneda")
        '
        'txtMon
        '
        Me.txtMon.ContextMenuStrip = Me.cmsCatMon
        Me.txtMon.Location = New System.Drawing.Point(104, 245)
        Me.txtMon.MaxLength = 3
        Me.txtMon.Name = "txtMon"
        Me.txtMon.Size = New System.Drawing.Size(40, 20)
        Me.txtMon.TabIndex = 60
        Me.txtMon.Text = "MXN"
        Me.ToolTip1.SetToolTip(Me.txtMon, "Clave moneda SAT.  Clic derecho para consultar catálogo de monedas SAT")
        '
        'cmsCatMon
        '
        Me.cmsCatMon.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarCatalogoDeMonedasSATToolStripMenuItem})
        Me.cmsCatMon.Name = "cmsCatMon"
        Me.cmsCatMon.Size = New System.Drawing.Size(267, 26)
        '
        'ConsultarCatalogoDeMonedasSATToolStripMenuItem
        '
        Me.ConsultarCatalogoDeMonedasSATToolStripMenuItem.Name = "ConsultarCatalogoDeMonedasSATToolStripMenuItem"
        Me.ConsultarCatalogoDeMonedasSATToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
        Me.ConsultarCatalogoDeMonedasSATToolStripMenuItem.Text = "&Consultar catálogo de monedas SAT"
        '
        'lblDesMon
        '
        Me.lblDesMon.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDesMon.Location = New System.Drawing.Point(144, 245)
        Me.lblDesMon.Name = "lblDesMon"
        Me.lblDesMon.Size = New System.Drawing.Size(392, 20)
        Me.lblDesMon.TabIndex = 61
        Me.lblDesMon.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDesMon, "Descripción de moneda")
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 70)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 20)
        Me.Label6.TabIndex = 62
        Me.Label6.Text = "Solicitar Uuid"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label6, "Requisito del SAT cuando solicita auxiliar de folios")
        '
        'cmbStaUuid
        '
        Me.cmbStaUuid.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStaUuid.FormattingEnabled = True
        Me.cmbStaUuid.Items.AddRange(New Object() {"No", "Si"})
        Me.cmbStaUuid.Location = New System.Drawing.Point(112, 69)
        Me.cmbStaUuid.Name = "cmbStaUuid"
        Me.cmbStaUuid.Size = New System.Drawing.Size(42, 21)
        Me.cmbStaUuid.TabIndex = 63
        Me.ToolTip1.SetToolTip(Me.cmbStaUuid, "Solicitar Uuid")
        '
        'btnGrabarNivInfUuid
        '
        Me.btnGrabarNivInfUuid.Image = CType(resources.GetObject("btnGrabarNivInfUuid.Image"), System.Drawing.Image)
        Me.btnGrabarNivInfUuid.Location = New System.Drawing.Point(157, 69)
        Me.btnGrabarNivInfUuid.Name = "btnGrabarNivInfUuid"
        Me.btnGrabarNivInfUuid.Size = New System.Drawing.Size(32, 23)
        Me.btnGrabarNivInfUuid.TabIndex = 64
        Me.ToolTip1.SetToolTip(Me.btnGrabarNivInfUuid, "Grabar status de solicitar Uuid en todos los niveles inferiores")
        Me.btnGrabarNivInfUuid.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnGrabarNivInfUuid)
        Me.GroupBox1.Controls.Add(Me.cmbStaUuid)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.lblDesMon)
        Me.GroupBox1.Controls.Add(Me.txtMon)
        Me.GroupBox1.Controls.Add(Me.lblMon)
        Me.GroupBox1.Controls.Add(Me.btnGrabarNivInf)
        Me.GroupBox1.Controls.Add(Me.txtCodAgr)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.lblSub3)
        Me.GroupBox1.Controls.Add(Me.lblSub2)
        Me.GroupBox1.Controls.Add(Me.lblSub1)
        Me.GroupBox1.Controls.Add(Me.lblMayor)
        Me.GroupBox1.Controls.Add(Me.lblMsg)
        Me.GroupBox1.Controls.Add(Me.grdCen)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.fraCC)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.fraCta)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtDesc)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.lblTip)
        Me.GroupBox1.Controls.Add(Me.cmbTip)
        Me.GroupBox1.Controls.Add(Me.cmbNat)
        Me.GroupBox1.Controls.Add(Me.lblNat)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(552, 276)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'lblMsg
        '
        Me.lblMsg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMsg.Location = New System.Drawing.Point(248, 21)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(288, 67)
        Me.lblMsg.TabIndex = 52
        '
        'grdCen
        '
        Me.grdCen.CaptionForeColor = System.Drawing.Color.White
        Me.grdCen.CaptionVisible = False
        Me.grdCen.DataMember = ""
        Me.grdCen.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCen.Location = New System.Drawing.Point(288, 128)
        Me.grdCen.Name = "grdCen"
        Me.grdCen.ReadOnly = True
        Me.grdCen.SelectionBackColor = System.Drawing.SystemColors.ActiveBorder
        Me.grdCen.Size = New System.Drawing.Size(248, 111)
        Me.grdCen.TabIndex = 51
        Me.grdCen.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdCen
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Clave, Me.Nombre})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "grdCen"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'Clave
        '
        Me.Clave.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Clave.Format = ""
        Me.Clave.FormatInfo = Nothing
        Me.Clave.HeaderText = "Clave"
        Me.Clave.MappingName = "CntCec_Clave"
        Me.Clave.NullText = ""
        Me.Clave.ReadOnly = True
        Me.Clave.Width = 40
        '
        'Nombre
        '
        Me.Nombre.Format = ""
        Me.Nombre.FormatInfo = Nothing
        Me.Nombre.HeaderText = "          Centros de costo"
        Me.Nombre.MappingName = "CntCec_Nombre"
        Me.Nombre.NullText = ""
        Me.Nombre.ReadOnly = True
        Me.Nombre.Width = 150
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(104, 128)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(176, 16)
        Me.Label3.TabIndex = 50
        Me.Label3.Text = "   1   2    3   4   5    6   7   8    9  10"
        '
        'fraCC
        '
        Me.fraCC.Controls.Add(Me.CheckBox10)
        Me.fraCC.Controls.Add(Me.CheckBox9)
        Me.fraCC.Controls.Add(Me.CheckBox8)
        Me.fraCC.Controls.Add(Me.CheckBox7)
        Me.fraCC.Controls.Add(Me.CheckBox6)
        Me.fraCC.Controls.Add(Me.CheckBox5)
        Me.fraCC.Controls.Add(Me.CheckBox4)
        Me.fraCC.Controls.Add(Me.CheckBox3)
        Me.fraCC.Controls.Add(Me.CheckBox2)
        Me.fraCC.Controls.Add(Me.CheckBox1)
        Me.fraCC.Location = New System.Drawing.Point(104, 144)
        Me.fraCC.Name = "fraCC"
        Me.fraCC.Size = New System.Drawing.Size(176, 32)
        Me.fraCC.TabIndex = 49
        Me.fraCC.TabStop = False
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(8, 152)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 20)
        Me.Label5.TabIndex = 46
        Me.Label5.Text = "Centros de costo"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTip
        '
        Me.lblTip.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTip.Location = New System.Drawing.Point(104, 176)
        Me.lblTip.Name = "lblTip"
        Me.lblTip.Size = New System.Drawing.Size(88, 16)
        Me.lblTip.TabIndex = 42
        Me.lblTip.Text = "Tipo de cuenta"
        Me.lblTip.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblNat
        '
        Me.lblNat.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNat.Location = New System.Drawing.Point(200, 176)
        Me.lblNat.Name = "lblNat"
        Me.lblNat.Size = New System.Drawing.Size(80, 16)
        Me.lblNat.TabIndex = 44
        Me.lblNat.Text = "Naturaleza"
        Me.lblNat.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmDot_AltaCtaContab
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(566, 312)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.PicLogo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDot_AltaCtaContab"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema DIOT - Alta de Cuenta Contable"
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraCta.ResumeLayout(False)
        Me.fraCta.PerformLayout()
        Me.cmsCatSat.ResumeLayout(False)
        Me.cmsCatMon.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.grdCen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraCC.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ttbaSep1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton10 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton7 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton8 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton9 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Grabar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton11 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Cancelar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton13 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Borrar As System.Windows.Forms.ToolBarButton
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents fraCta As System.Windows.Forms.GroupBox
    Friend WithEvents txtCc4 As System.Windows.Forms.TextBox
    Friend WithEvents txtCc3 As System.Windows.Forms.TextBox
    Friend WithEvents txtCc2 As System.Windows.Forms.TextBox
    Friend WithEvents txtCc1 As System.Windows.Forms.TextBox
    Friend WithEvents cmnCatCta As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuConCatCta As System.Windows.Forms.MenuItem
    Friend WithEvents ConsultarCuentas As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbTip As System.Windows.Forms.ComboBox
    Friend WithEvents cmbNat As System.Windows.Forms.ComboBox
    Friend WithEvents lblNat As System.Windows.Forms.Label
    Friend WithEvents lblTip As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents fraCC As System.Windows.Forms.GroupBox
    Friend WithEvents grdCen As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Clave As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents AltaCec As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton14 As System.Windows.Forms.ToolBarButton
    Friend WithEvents AsignaCec As System.Windows.Forms.ToolBarButton
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents lblSub2 As System.Windows.Forms.Label
    Friend WithEvents lblSub1 As System.Windows.Forms.Label
    Friend WithEvents lblMayor As System.Windows.Forms.Label
    Friend WithEvents txtCodAgr As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmsCatSat As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConCatSat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnGrabarNivInf As System.Windows.Forms.Button
    Friend WithEvents lblMon As System.Windows.Forms.Label
    Friend WithEvents txtMon As System.Windows.Forms.TextBox
    Friend WithEvents cmsCatMon As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarCatalogoDeMonedasSATToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblDesMon As System.Windows.Forms.Label
    Friend WithEvents cmbStaUuid As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnGrabarNivInfUuid As System.Windows.Forms.Button
    Friend WithEvents lblSub3 As System.Windows.Forms.Label
End Class
