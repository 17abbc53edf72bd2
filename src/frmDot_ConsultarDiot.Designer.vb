Partial Public Class frmDot_ConsultarDiot
	Inherits System.Windows.Forms.Form

'Form reemplaza a Dispose para limpiar la lista de componentes.
Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
	If disposing Then
		If Not (components Is Nothing) Then
			components.Dispose()
		End If
	End If
	MyBase.Dispose(disposing)
End Sub

'Requerido por el Diseñador de Windows Forms
Private components As System.ComponentModel.IContainer

Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
   Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
   Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
   Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
   Friend WithEvents ExhibeTodo As System.Windows.Forms.ToolBarButton
   Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
   Friend WithEvents Insertar As System.Windows.Forms.ToolBarButton
Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
   Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
   Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
   Friend WithEvents Label2 As System.Windows.Forms.Label
   Friend WithEvents txtNombre As System.Windows.Forms.TextBox
   Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
   Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
   Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
   Friend WithEvents Clave As QuaneNix.DataGridTextBoxColumnNoActiveCell
   Friend WithEvents Nombre As QuaneNix.DataGridTextBoxColumnNoActiveCell
   Friend WithEvents Cve As QuaneNix.DataGridTextBoxColumnNoActiveCell
   Friend WithEvents Nomb As QuaneNix.DataGridTextBoxColumnNoActiveCell
   Friend WithEvents Grupo As QuaneNix.DataGridTextBoxColumnNoActiveCell
   Friend WithEvents cmnuSel As System.Windows.Forms.ContextMenu
   Friend WithEvents mnuConSel As System.Windows.Forms.MenuItem
   Friend WithEvents cmnuConGpo As System.Windows.Forms.ContextMenu
   Friend WithEvents cmnuGpo As System.Windows.Forms.MenuItem
   Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
   Friend WithEvents Domi As QuaneNix.DataGridTextBoxColumnNoActiveCell
   Friend WithEvents Colo As QuaneNix.DataGridTextBoxColumnNoActiveCell
   Friend WithEvents Ciud As QuaneNix.DataGridTextBoxColumnNoActiveCell
   Friend WithEvents NomCiu As QuaneNix.DataGridTextBoxColumnNoActiveCell
   Friend WithEvents Tel As QuaneNix.DataGridTextBoxColumnNoActiveCell
   Friend WithEvents Fax As QuaneNix.DataGridTextBoxColumnNoActiveCell
   Friend WithEvents Email As QuaneNix.DataGridTextBoxColumnNoActiveCell
   Friend WithEvents Folio As QuaneNix.DataGridTextBoxColumnNoActiveCell
   Friend WithEvents Rfc As QuaneNix.DataGridTextBoxColumnNoActiveCell
   Friend WithEvents Curp As QuaneNix.DataGridTextBoxColumnNoActiveCell
   Friend WithEvents Cuenta As QuaneNix.DataGridTextBoxColumnNoActiveCell
   Friend WithEvents NomComerc As QuaneNix.DataGridTextBoxColumnNoActiveCell
   Friend WithEvents ClaveD As QuaneNix.DataGridTextBoxColumnNoActiveCell
   Friend WithEvents RfcD As QuaneNix.DataGridTextBoxColumnNoActiveCell
   Friend WithEvents NombreD As QuaneNix.DataGridTextBoxColumnNoActiveCell
   Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
   Friend WithEvents grdDot As System.Windows.Forms.DataGrid
Friend WithEvents fraFec As System.Windows.Forms.GroupBox
Friend WithEvents Label11 As System.Windows.Forms.Label
Friend WithEvents dtpFechaIni As System.Windows.Forms.DateTimePicker
Friend WithEvents dtpFechaFin As System.Windows.Forms.DateTimePicker
Friend WithEvents Label12 As System.Windows.Forms.Label
Friend WithEvents lblNumReg As System.Windows.Forms.Label
Friend WithEvents Va15 As QuaneNix.DataGridTextBoxColumnNoActiveCell
Friend WithEvents IvaNa15 As QuaneNix.DataGridTextBoxColumnNoActiveCell
Friend WithEvents Va10 As QuaneNix.DataGridTextBoxColumnNoActiveCell
Friend WithEvents IvaNa10 As QuaneNix.DataGridTextBoxColumnNoActiveCell
Friend WithEvents VaImp15 As QuaneNix.DataGridTextBoxColumnNoActiveCell
Friend WithEvents IvaNaImp15 As QuaneNix.DataGridTextBoxColumnNoActiveCell
Friend WithEvents VaImp10 As QuaneNix.DataGridTextBoxColumnNoActiveCell
Friend WithEvents IvaNaImp10 As QuaneNix.DataGridTextBoxColumnNoActiveCell
Friend WithEvents VaImpEx As QuaneNix.DataGridTextBoxColumnNoActiveCell
Friend WithEvents Va0 As QuaneNix.DataGridTextBoxColumnNoActiveCell
Friend WithEvents VaEx As QuaneNix.DataGridTextBoxColumnNoActiveCell
Friend WithEvents IvaRet As QuaneNix.DataGridTextBoxColumnNoActiveCell
Friend WithEvents IvaDevDsc As QuaneNix.DataGridTextBoxColumnNoActiveCell
Friend WithEvents TteD As QuaneNix.DataGridTextBoxColumnNoActiveCell
Friend WithEvents TopD As QuaneNix.DataGridTextBoxColumnNoActiveCell
Friend WithEvents TexD As QuaneNix.DataGridTextBoxColumnNoActiveCell
Friend WithEvents NexD As QuaneNix.DataGridTextBoxColumnNoActiveCell
Friend WithEvents PaiD As QuaneNix.DataGridTextBoxColumnNoActiveCell
Friend WithEvents NacD As QuaneNix.DataGridTextBoxColumnNoActiveCell
Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
Friend WithEvents Label4 As System.Windows.Forms.Label
Friend WithEvents cmbMes As System.Windows.Forms.ComboBox
Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
Friend WithEvents Label1 As System.Windows.Forms.Label
Friend WithEvents txtArch As System.Windows.Forms.TextBox
Friend WithEvents Label3 As System.Windows.Forms.Label
Friend WithEvents CrearDiot As System.Windows.Forms.ToolBarButton
   Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
   Friend WithEvents ImprimirDiot As System.Windows.Forms.ToolBarButton
   Friend WithEvents ToolBarButton7 As System.Windows.Forms.ToolBarButton
   Friend WithEvents ToolBarButton8 As System.Windows.Forms.ToolBarButton
   Friend WithEvents ToolBarButton9 As System.Windows.Forms.ToolBarButton
   Friend WithEvents ToolBarButton11 As System.Windows.Forms.ToolBarButton

   <System.Diagnostics.DebuggerStepThrough()> _
   Private Sub InitializeComponent()
       Me.components = New System.ComponentModel.Container
       Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDot_ConsultarDiot))
       Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
       Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
       Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
       Me.tbaPrincipal = New System.Windows.Forms.ToolBar
       Me.ExhibeTodo = New System.Windows.Forms.ToolBarButton
       Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
       Me.Insertar = New System.Windows.Forms.ToolBarButton
       Me.Imprimir = New System.Windows.Forms.ToolBarButton
       Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
       Me.ToolBarButton7 = New System.Windows.Forms.ToolBarButton
       Me.ToolBarButton8 = New System.Windows.Forms.ToolBarButton
       Me.ToolBarButton9 = New System.Windows.Forms.ToolBarButton
       Me.ToolBarButton11 = New System.Windows.Forms.ToolBarButton
       Me.CrearDiot = New System.Windows.Forms.ToolBarButton
       Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton
       Me.ImprimirDiot = New System.Windows.Forms.ToolBarButton
       Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
       Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
       Me.txtNombre = New System.Windows.Forms.TextBox
       Me.dtpFechaIni = New System.Windows.Forms.DateTimePicker
       Me.dtpFechaFin = New System.Windows.Forms.DateTimePicker
       Me.lblNumReg = New System.Windows.Forms.Label
       Me.Label4 = New System.Windows.Forms.Label
       Me.cmbMes = New System.Windows.Forms.ComboBox
       Me.PBar1 = New System.Windows.Forms.ProgressBar
       Me.txtArch = New System.Windows.Forms.TextBox
       Me.Label3 = New System.Windows.Forms.Label
       Me.cmnuConGpo = New System.Windows.Forms.ContextMenu
       Me.cmnuGpo = New System.Windows.Forms.MenuItem
       Me.cmnuSel = New System.Windows.Forms.ContextMenu
       Me.mnuConSel = New System.Windows.Forms.MenuItem
       Me.GroupBox2 = New System.Windows.Forms.GroupBox
       Me.Label2 = New System.Windows.Forms.Label
       Me.PicLogo = New System.Windows.Forms.PictureBox
       Me.GroupBox1 = New System.Windows.Forms.GroupBox
       Me.grdDot = New System.Windows.Forms.DataGrid
       Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
       Me.ClaveD = New QuaneNix.DataGridTextBoxColumnNoActiveCell
       Me.NombreD = New QuaneNix.DataGridTextBoxColumnNoActiveCell
       Me.TteD = New QuaneNix.DataGridTextBoxColumnNoActiveCell
       Me.TopD = New QuaneNix.DataGridTextBoxColumnNoActiveCell
       Me.RfcD = New QuaneNix.DataGridTextBoxColumnNoActiveCell
       Me.TexD = New QuaneNix.DataGridTextBoxColumnNoActiveCell
       Me.NexD = New QuaneNix.DataGridTextBoxColumnNoActiveCell
       Me.PaiD = New QuaneNix.DataGridTextBoxColumnNoActiveCell
       Me.NacD = New QuaneNix.DataGridTextBoxColumnNoActiveCell
       Me.Va15 = New QuaneNix.DataGridTextBoxColumnNoActiveCell
       Me.IvaNa15 = New QuaneNix.DataGridTextBoxColumnNoActiveCell
       Me.Va10 = New QuaneNix.DataGridTextBoxColumnNoActiveCell
       Me.IvaNa10 = New QuaneNix.DataGridTextBoxColumnNoActiveCell
       Me.VaImp15 = New QuaneNix.DataGridTextBoxColumnNoActiveCell
       Me.IvaNaImp15 = New QuaneNix.DataGridTextBoxColumnNoActiveCell
       Me.VaImp10 = New QuaneNix.DataGridTextBoxColumnNoActiveCell
       Me.IvaNaImp10 = New QuaneNix.DataGridTextBoxColumnNoActiveCell
       Me.VaImpEx = New QuaneNix.DataGridTextBoxColumnNoActiveCell
       Me.Va0 = New QuaneNix.DataGridTextBoxColumnNoActiveCell
       Me.VaEx = New QuaneNix.DataGridTextBoxColumnNoActiveCell
       Me.IvaRet = New QuaneNix.DataGridTextBoxColumnNoActiveCell
       Me.IvaDevDsc = New QuaneNix.DataGridTextBoxColumnNoActiveCell
       Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
       Me.fraFec = New System.Windows.Forms.GroupBox
       Me.Label11 = New System.Windows.Forms.Label
       Me.Label12 = New System.Windows.Forms.Label
       Me.GroupBox5 = New System.Windows.Forms.GroupBox
       Me.GroupBox3 = New System.Windows.Forms.GroupBox
       Me.Label1 = New System.Windows.Forms.Label
       Me.GroupBox2.SuspendLayout()
       CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
       Me.GroupBox1.SuspendLayout()
       CType(Me.grdDot, System.ComponentModel.ISupportInitialize).BeginInit()
       CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
       Me.fraFec.SuspendLayout()
       Me.GroupBox5.SuspendLayout()
       Me.GroupBox3.SuspendLayout()
       Me.SuspendLayout()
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
       'ToolBarButton2
       '
       Me.ToolBarButton2.Name = "ToolBarButton2"
       Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
       '
       'tbaPrincipal
       '
       Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton3, Me.ExhibeTodo, Me.ToolBarButton4, Me.Insertar, Me.ToolBarButton2, Me.Imprimir, Me.ToolBarButton5, Me.ToolBarButton7, Me.ToolBarButton8, Me.ToolBarButton9, Me.ToolBarButton11, Me.CrearDiot, Me.ToolBarButton6, Me.ImprimirDiot})
       Me.tbaPrincipal.DropDownArrows = True
       Me.tbaPrincipal.ImageList = Me.imlToolBar
       Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
       Me.tbaPrincipal.Name = "tbaPrincipal"
       Me.tbaPrincipal.ShowToolTips = True
       Me.tbaPrincipal.Size = New System.Drawing.Size(918, 28)
       Me.tbaPrincipal.TabIndex = 64
       '
       'ExhibeTodo
       '
       Me.ExhibeTodo.ImageIndex = 3
       Me.ExhibeTodo.Name = "ExhibeTodo"
       Me.ExhibeTodo.ToolTipText = "Exhibe Todo"
       '
       'ToolBarButton4
       '
       Me.ToolBarButton4.Name = "ToolBarButton4"
       Me.ToolBarButton4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
       '
       'Insertar
       '
       Me.Insertar.ImageIndex = 2
       Me.Insertar.Name = "Insertar"
       Me.Insertar.ToolTipText = "Insertar"
       '
       'Imprimir
       '
       Me.Imprimir.ImageIndex = 1
       Me.Imprimir.Name = "Imprimir"
       Me.Imprimir.ToolTipText = "Imprimir"
       '
       'ToolBarButton5
       '
       Me.ToolBarButton5.Name = "ToolBarButton5"
       Me.ToolBarButton5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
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
       'ToolBarButton11
       '
       Me.ToolBarButton11.Name = "ToolBarButton11"
       Me.ToolBarButton11.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
       '
       'CrearDiot
       '
       Me.CrearDiot.ImageIndex = 5
       Me.CrearDiot.Name = "CrearDiot"
       Me.CrearDiot.ToolTipText = "Crear Archivo txt"
       '
       'ToolBarButton6
       '
       Me.ToolBarButton6.Name = "ToolBarButton6"
       Me.ToolBarButton6.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
       '
       'ImprimirDiot
       '
       Me.ImprimirDiot.ImageIndex = 4
       Me.ImprimirDiot.Name = "ImprimirDiot"
       Me.ImprimirDiot.ToolTipText = "Exhibe archivo Diot.txt"
       '
       'imlToolBar
       '
       Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
       Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
       '
       'txtNombre
       '
       Me.txtNombre.Location = New System.Drawing.Point(8, 24)
       Me.txtNombre.MaxLength = 60
       Me.txtNombre.Name = "txtNombre"
       Me.txtNombre.Size = New System.Drawing.Size(224, 20)
       Me.txtNombre.TabIndex = 0
       Me.ToolTip1.SetToolTip(Me.txtNombre, "Nombre")
       '
       'dtpFechaIni
       '
       Me.dtpFechaIni.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
       Me.dtpFechaIni.Location = New System.Drawing.Point(8, 24)
       Me.dtpFechaIni.Name = "dtpFechaIni"
       Me.dtpFechaIni.Size = New System.Drawing.Size(88, 20)
       Me.dtpFechaIni.TabIndex = 67
       Me.ToolTip1.SetToolTip(Me.dtpFechaIni, "Fecha inicial")
       Me.dtpFechaIni.Value = New Date(2000, 1, 1, 10, 39, 0, 0)
       '
       'dtpFechaFin
       '
       Me.dtpFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
       Me.dtpFechaFin.Location = New System.Drawing.Point(96, 24)
       Me.dtpFechaFin.Name = "dtpFechaFin"
       Me.dtpFechaFin.Size = New System.Drawing.Size(88, 20)
       Me.dtpFechaFin.TabIndex = 68
       Me.ToolTip1.SetToolTip(Me.dtpFechaFin, "Fecha final")
       Me.dtpFechaFin.Value = New Date(2099, 12, 31, 17, 8, 0, 0)
       '
       'lblNumReg
       '
       Me.lblNumReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
       Me.lblNumReg.Location = New System.Drawing.Point(128, 606)
       Me.lblNumReg.Name = "lblNumReg"
       Me.lblNumReg.Size = New System.Drawing.Size(32, 20)
       Me.lblNumReg.TabIndex = 144
       Me.lblNumReg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
       Me.ToolTip1.SetToolTip(Me.lblNumReg, "Número de registros")
       '
       'Label4
       '
       Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
       Me.Label4.Location = New System.Drawing.Point(8, 8)
       Me.Label4.Name = "Label4"
       Me.Label4.Size = New System.Drawing.Size(80, 16)
       Me.Label4.TabIndex = 81
       Me.Label4.Text = "Mes"
       Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
       Me.ToolTip1.SetToolTip(Me.Label4, "Máximo mes a exhiibir")
       '
       'cmbMes
       '
       Me.cmbMes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
       Me.cmbMes.Items.AddRange(New Object() {"Enero", "Febrero", "Marzo", "Abril", "Mayo", "Junio", "Julio", "Agosto", "Septiembre", "Octubre", "Noviembre", "Diciembre"})
       Me.cmbMes.Location = New System.Drawing.Point(8, 24)
       Me.cmbMes.Name = "cmbMes"
       Me.cmbMes.Size = New System.Drawing.Size(80, 21)
       Me.cmbMes.TabIndex = 0
       Me.ToolTip1.SetToolTip(Me.cmbMes, "Máximo mes a exhiibir")
       '
       'PBar1
       '
       Me.PBar1.Dock = System.Windows.Forms.DockStyle.Bottom
       Me.PBar1.Location = New System.Drawing.Point(0, 652)
       Me.PBar1.Name = "PBar1"
       Me.PBar1.Size = New System.Drawing.Size(918, 16)
       Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
       Me.PBar1.TabIndex = 146
       Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
       Me.PBar1.Visible = False
       '
       'txtArch
       '
       Me.txtArch.Location = New System.Drawing.Point(8, 24)
       Me.txtArch.MaxLength = 30
       Me.txtArch.Name = "txtArch"
       Me.txtArch.Size = New System.Drawing.Size(88, 20)
       Me.txtArch.TabIndex = 3
       Me.ToolTip1.SetToolTip(Me.txtArch, "Nombre")
       '
       'Label3
       '
       Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
       Me.Label3.Location = New System.Drawing.Point(96, 24)
       Me.Label3.Name = "Label3"
       Me.Label3.Size = New System.Drawing.Size(24, 20)
       Me.Label3.TabIndex = 70
       Me.Label3.Text = ".txt"
       Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
       Me.ToolTip1.SetToolTip(Me.Label3, "Extension")
       '
       'cmnuConGpo
       '
       Me.cmnuConGpo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuGpo})
       '
       'cmnuGpo
       '
       Me.cmnuGpo.Index = 0
       Me.cmnuGpo.Text = "&Consultar grupos"
       '
       'cmnuSel
       '
       Me.cmnuSel.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConSel})
       '
       'mnuConSel
       '
       Me.mnuConSel.Index = 0
       Me.mnuConSel.Text = "&Consultar selecciones"
       '
       'GroupBox2
       '
       Me.GroupBox2.Controls.Add(Me.Label2)
       Me.GroupBox2.Controls.Add(Me.txtNombre)
       Me.GroupBox2.Location = New System.Drawing.Point(672, 598)
       Me.GroupBox2.Name = "GroupBox2"
       Me.GroupBox2.Size = New System.Drawing.Size(240, 48)
       Me.GroupBox2.TabIndex = 0
       Me.GroupBox2.TabStop = False
       '
       'Label2
       '
       Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
       Me.Label2.Location = New System.Drawing.Point(8, 8)
       Me.Label2.Name = "Label2"
       Me.Label2.Size = New System.Drawing.Size(224, 16)
       Me.Label2.TabIndex = 2
       Me.Label2.Text = "Búsqueda por nombre"
       Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
       '
       'PicLogo
       '
       Me.PicLogo.Location = New System.Drawing.Point(16, 614)
       Me.PicLogo.Name = "PicLogo"
       Me.PicLogo.Size = New System.Drawing.Size(92, 32)
       Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
       Me.PicLogo.TabIndex = 65
       Me.PicLogo.TabStop = False
       '
       'GroupBox1
       '
       Me.GroupBox1.Controls.Add(Me.grdDot)
       Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
       Me.GroupBox1.Name = "GroupBox1"
       Me.GroupBox1.Size = New System.Drawing.Size(904, 560)
       Me.GroupBox1.TabIndex = 66
       Me.GroupBox1.TabStop = False
       '
       'grdDot
       '
       Me.grdDot.CaptionForeColor = System.Drawing.Color.White
       Me.grdDot.DataMember = ""
       Me.grdDot.HeaderForeColor = System.Drawing.SystemColors.ControlText
       Me.grdDot.Location = New System.Drawing.Point(8, 8)
       Me.grdDot.Name = "grdDot"
       Me.grdDot.ReadOnly = True
       Me.grdDot.Size = New System.Drawing.Size(888, 546)
       Me.grdDot.TabIndex = 57
       Me.grdDot.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
       '
       'DataGridTableStyle1
       '
       Me.DataGridTableStyle1.DataGrid = Me.grdDot
       Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.ClaveD, Me.NombreD, Me.TteD, Me.TopD, Me.RfcD, Me.TexD, Me.NexD, Me.PaiD, Me.NacD, Me.Va15, Me.IvaNa15, Me.Va10, Me.IvaNa10, Me.VaImp15, Me.IvaNaImp15, Me.VaImp10, Me.IvaNaImp10, Me.VaImpEx, Me.Va0, Me.VaEx, Me.IvaRet, Me.IvaDevDsc})
       Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
       Me.DataGridTableStyle1.MappingName = "tabDot"
       Me.DataGridTableStyle1.ReadOnly = True
       '
       'ClaveD
       '
       Me.ClaveD.Alignment = System.Windows.Forms.HorizontalAlignment.Center
       Me.ClaveD.Format = ""
       Me.ClaveD.FormatInfo = Nothing
       Me.ClaveD.HeaderText = "Clave"
       Me.ClaveD.MappingName = "aPrv"
       Me.ClaveD.NullText = ""
       Me.ClaveD.ReadOnly = True
       Me.ClaveD.Width = 40
       '
       'NombreD
       '
       Me.NombreD.Format = ""
       Me.NombreD.FormatInfo = Nothing
       Me.NombreD.HeaderText = "             Nombre del proveedor"
       Me.NombreD.MappingName = "aNom"
       Me.NombreD.NullText = ""
       Me.NombreD.ReadOnly = True
       Me.NombreD.Width = 240
       '
       'TteD
       '
       Me.TteD.Alignment = System.Windows.Forms.HorizontalAlignment.Center
       Me.TteD.Format = ""
       Me.TteD.FormatInfo = Nothing
       Me.TteD.HeaderText = "Prv"
       Me.TteD.MappingName = "aTte"
       Me.TteD.NullText = ""
       Me.TteD.ReadOnly = True
       Me.TteD.Width = 30
       '
       'TopD
       '
       Me.TopD.Alignment = System.Windows.Forms.HorizontalAlignment.Center
       Me.TopD.Format = ""
       Me.TopD.FormatInfo = Nothing
       Me.TopD.HeaderText = "Ope"
       Me.TopD.MappingName = "aTop"
       Me.TopD.NullText = ""
       Me.TopD.ReadOnly = True
       Me.TopD.Width = 30
       '
       'RfcD
       '
       Me.RfcD.Format = ""
       Me.RfcD.FormatInfo = Nothing
       Me.RfcD.HeaderText = "         Rfc"
       Me.RfcD.MappingName = "aRfc"
       Me.RfcD.NullText = ""
       Me.RfcD.ReadOnly = True
       Me.RfcD.Width = 95
       '
       'TexD
       '
       Me.TexD.Format = ""
       Me.TexD.FormatInfo = Nothing
       Me.TexD.HeaderText = "  Id Fiscal Ext"
       Me.TexD.MappingName = "aTex"
       Me.TexD.NullText = ""
       Me.TexD.ReadOnly = True
       Me.TexD.Width = 85
       '
       'NexD
       '
       Me.NexD.Format = ""
       Me.NexD.FormatInfo = Nothing
       Me.NexD.HeaderText = "  Nombre del extranjero"
       Me.NexD.MappingName = "aNex"
       Me.NexD.NullText = ""
       Me.NexD.ReadOnly = True
       Me.NexD.Width = 150
       '
       'PaiD
       '
       Me.PaiD.Alignment = System.Windows.Forms.HorizontalAlignment.Center
       Me.PaiD.Format = ""
       Me.PaiD.FormatInfo = Nothing
       Me.PaiD.HeaderText = "Pais"
       Me.PaiD.MappingName = "aPai"
       Me.PaiD.NullText = ""
       Me.PaiD.ReadOnly = True
       Me.PaiD.Width = 30
       '
       'NacD
       '
       Me.NacD.Format = ""
       Me.NacD.FormatInfo = Nothing
       Me.NacD.HeaderText = "Nacionalidad"
       Me.NacD.MappingName = "aNac"
       Me.NacD.NullText = ""
       Me.NacD.ReadOnly = True
       Me.NacD.Width = 85
       '
       'Va15
       '
       Me.Va15.Alignment = System.Windows.Forms.HorizontalAlignment.Right
       Me.Va15.Format = "#,##0.00"
       Me.Va15.FormatInfo = Nothing
       Me.Va15.HeaderText = "Actos 15%  ."
       Me.Va15.MappingName = "aVa15"
       Me.Va15.NullText = ""
       Me.Va15.ReadOnly = True
       Me.Va15.Width = 95
       '
       'IvaNa15
       '
       Me.IvaNa15.Alignment = System.Windows.Forms.HorizontalAlignment.Right
       Me.IvaNa15.Format = "#,##0.00"
       Me.IvaNa15.FormatInfo = Nothing
       Me.IvaNa15.HeaderText = "Iva Na 15%  ."
       Me.IvaNa15.MappingName = "aIvNa15"
       Me.IvaNa15.NullText = ""
       Me.IvaNa15.ReadOnly = True
       Me.IvaNa15.Width = 95
       '
       'Va10
       '
       Me.Va10.Alignment = System.Windows.Forms.HorizontalAlignment.Right
       Me.Va10.Format = "#,##0.00"
       Me.Va10.FormatInfo = Nothing
       Me.Va10.HeaderText = "Actos 10%  ."
       Me.Va10.MappingName = "aVa10"
       Me.Va10.NullText = ""
       Me.Va10.ReadOnly = True
       Me.Va10.Width = 95
       '
       'IvaNa10
       '
       Me.IvaNa10.Alignment = System.Windows.Forms.HorizontalAlignment.Right
       Me.IvaNa10.Format = "#,##0.00"
       Me.IvaNa10.FormatInfo = Nothing
       Me.IvaNa10.HeaderText = "Iva Na 10%  ."
       Me.IvaNa10.MappingName = "aIvNa10"
       Me.IvaNa10.NullText = ""
       Me.IvaNa10.ReadOnly = True
       Me.IvaNa10.Width = 95
       '
       'VaImp15
       '
       Me.VaImp15.Alignment = System.Windows.Forms.HorizontalAlignment.Right
       Me.VaImp15.Format = "#,##0.00"
       Me.VaImp15.FormatInfo = Nothing
       Me.VaImp15.HeaderText = "Actos Imp 15%  ."
       Me.VaImp15.MappingName = "aVaIm15"
       Me.VaImp15.NullText = ""
       Me.VaImp15.ReadOnly = True
       Me.VaImp15.Width = 95
       '
       'IvaNaImp15
       '
       Me.IvaNaImp15.Alignment = System.Windows.Forms.HorizontalAlignment.Right
       Me.IvaNaImp15.Format = "#,##0.00"
       Me.IvaNaImp15.FormatInfo = Nothing
       Me.IvaNaImp15.HeaderText = "Iva Na Imp 15%  ."
       Me.IvaNaImp15.MappingName = "aIvNaIm15"
       Me.IvaNaImp15.NullText = ""
       Me.IvaNaImp15.ReadOnly = True
       Me.IvaNaImp15.Width = 95
       '
       'VaImp10
       '
       Me.VaImp10.Alignment = System.Windows.Forms.HorizontalAlignment.Right
       Me.VaImp10.Format = "#,##0.00"
       Me.VaImp10.FormatInfo = Nothing
       Me.VaImp10.HeaderText = "Actos Imp 10%  ."
       Me.VaImp10.MappingName = "aVaIm10"
       Me.VaImp10.NullText = ""
       Me.VaImp10.ReadOnly = True
       Me.VaImp10.Width = 95
       '
       'IvaNaImp10
       '
       Me.IvaNaImp10.Alignment = System.Windows.Forms.HorizontalAlignment.Right
       Me.IvaNaImp10.Format = "#,##0.00"
       Me.IvaNaImp10.FormatInfo = Nothing
       Me.IvaNaImp10.HeaderText = "Iva Na Imp 10%  ."
       Me.IvaNaImp10.MappingName = "aIvNaIm10"
       Me.IvaNaImp10.NullText = ""
       Me.IvaNaImp10.ReadOnly = True
       Me.IvaNaImp10.Width = 95
       '
       'VaImpEx
       '
       Me.VaImpEx.Alignment = System.Windows.Forms.HorizontalAlignment.Right
       Me.VaImpEx.Format = "#,##0.00"
       Me.VaImpEx.FormatInfo = Nothing
       Me.VaImpEx.HeaderText = "Actos Imp Ex  ."
       Me.VaImpEx.MappingName = "aVaImEx"
       Me.VaImpEx.NullText = ""
       Me.VaImpEx.ReadOnly = True
       Me.VaImpEx.Width = 95
       '
       'Va0
       '
       Me.Va0.Alignment = System.Windows.Forms.HorizontalAlignment.Right
       Me.Va0.Format = "#,##0.00"
       Me.Va0.FormatInfo = Nothing
       Me.Va0.HeaderText = "Actos 0%  ."
       Me.Va0.MappingName = "aVa0"
       Me.Va0.NullText = ""
       Me.Va0.ReadOnly = True
       Me.Va0.Width = 95
       '
       'VaEx
       '
       Me.VaEx.Alignment = System.Windows.Forms.HorizontalAlignment.Right
       Me.VaEx.Format = "#,##0.00"
       Me.VaEx.FormatInfo = Nothing
       Me.VaEx.HeaderText = "Actos Exento  ."
       Me.VaEx.MappingName = "aVaEx"
       Me.VaEx.NullText = ""
       Me.VaEx.ReadOnly = True
       Me.VaEx.Width = 95
       '
       'IvaRet
       '
       Me.IvaRet.Alignment = System.Windows.Forms.HorizontalAlignment.Right
       Me.IvaRet.Format = "#,##0.00"
       Me.IvaRet.FormatInfo = Nothing
       Me.IvaRet.HeaderText = "Iva retenido  ."
       Me.IvaRet.MappingName = "aIvaRet"
       Me.IvaRet.NullText = ""
       Me.IvaRet.ReadOnly = True
       Me.IvaRet.Width = 95
       '
       'IvaDevDsc
       '
       Me.IvaDevDsc.Alignment = System.Windows.Forms.HorizontalAlignment.Right
       Me.IvaDevDsc.Format = "#,##0.00"
       Me.IvaDevDsc.FormatInfo = Nothing
       Me.IvaDevDsc.HeaderText = "Iva Dev y Dsc  ."
       Me.IvaDevDsc.MappingName = "aIvDvDc"
       Me.IvaDevDsc.NullText = ""
       Me.IvaDevDsc.ReadOnly = True
       Me.IvaDevDsc.Width = 95
       '
       'ErrorProv
       '
       Me.ErrorProv.ContainerControl = Me
       '
       'fraFec
       '
       Me.fraFec.Controls.Add(Me.Label11)
       Me.fraFec.Controls.Add(Me.dtpFechaIni)
       Me.fraFec.Controls.Add(Me.dtpFechaFin)
       Me.fraFec.Controls.Add(Me.Label12)
       Me.fraFec.Location = New System.Drawing.Point(384, 598)
       Me.fraFec.Name = "fraFec"
       Me.fraFec.Size = New System.Drawing.Size(192, 48)
       Me.fraFec.TabIndex = 72
       Me.fraFec.TabStop = False
       Me.fraFec.Visible = False
       '
       'Label11
       '
       Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
       Me.Label11.Location = New System.Drawing.Point(8, 8)
       Me.Label11.Name = "Label11"
       Me.Label11.Size = New System.Drawing.Size(88, 16)
       Me.Label11.TabIndex = 69
       Me.Label11.Text = "De fecha"
       Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
       '
       'Label12
       '
       Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
       Me.Label12.Location = New System.Drawing.Point(96, 8)
       Me.Label12.Name = "Label12"
       Me.Label12.Size = New System.Drawing.Size(88, 16)
       Me.Label12.TabIndex = 70
       Me.Label12.Text = "A fecha"
       Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
       '
       'GroupBox5
       '
       Me.GroupBox5.Controls.Add(Me.Label4)
       Me.GroupBox5.Controls.Add(Me.cmbMes)
       Me.GroupBox5.Location = New System.Drawing.Point(576, 598)
       Me.GroupBox5.Name = "GroupBox5"
       Me.GroupBox5.Size = New System.Drawing.Size(96, 48)
       Me.GroupBox5.TabIndex = 145
       Me.GroupBox5.TabStop = False
       '
       'GroupBox3
       '
       Me.GroupBox3.Controls.Add(Me.Label3)
       Me.GroupBox3.Controls.Add(Me.Label1)
       Me.GroupBox3.Controls.Add(Me.txtArch)
       Me.GroupBox3.Location = New System.Drawing.Point(256, 598)
       Me.GroupBox3.Name = "GroupBox3"
       Me.GroupBox3.Size = New System.Drawing.Size(128, 48)
       Me.GroupBox3.TabIndex = 147
       Me.GroupBox3.TabStop = False
       '
       'Label1
       '
       Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
       Me.Label1.Location = New System.Drawing.Point(8, 8)
       Me.Label1.Name = "Label1"
       Me.Label1.Size = New System.Drawing.Size(112, 16)
       Me.Label1.TabIndex = 4
       Me.Label1.Text = "Nombre del archivo"
       Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
       '
       'frmDot_ConsultarDiot
       '
       Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
       Me.ClientSize = New System.Drawing.Size(918, 668)
       Me.Controls.Add(Me.GroupBox3)
       Me.Controls.Add(Me.PBar1)
       Me.Controls.Add(Me.GroupBox5)
       Me.Controls.Add(Me.lblNumReg)
       Me.Controls.Add(Me.fraFec)
       Me.Controls.Add(Me.PicLogo)
       Me.Controls.Add(Me.GroupBox1)
       Me.Controls.Add(Me.tbaPrincipal)
       Me.Controls.Add(Me.GroupBox2)
       Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
       Me.MaximizeBox = False
       Me.MinimizeBox = False
       Me.Name = "frmDot_ConsultarDiot"
       Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
       Me.Text = "Sistema Diot  - Consultar Diot"
       Me.GroupBox2.ResumeLayout(False)
       Me.GroupBox2.PerformLayout()
       CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
       Me.GroupBox1.ResumeLayout(False)
       CType(Me.grdDot, System.ComponentModel.ISupportInitialize).EndInit()
       CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
       Me.fraFec.ResumeLayout(False)
       Me.GroupBox5.ResumeLayout(False)
       Me.GroupBox3.ResumeLayout(False)
       Me.GroupBox3.PerformLayout()
       Me.ResumeLayout(False)
       Me.PerformLayout()

   End Sub

End Class
