Partial Class frmDot_ConsultarDocs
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
    Friend WithEvents NombreD As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents grdDot As System.Windows.Forms.DataGrid
    Friend WithEvents fraFec As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents dtpFechaIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblNumReg As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbMes As System.Windows.Forms.ComboBox
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents PrvD As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DocD As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecD As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Act15 As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Iva15 As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Act10 As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Iva10 As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Va0 As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents VaEx As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ActIm15 As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents IvaIm15 As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ActIm10 As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents IvaIm10 As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents VaIm0 As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents VaImEx As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents IvaRet As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents IsrRet As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents VaTot As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents IvaTot As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Total As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents IvaDevDsc As QuaneNix.DataGridTextBoxColumnNoActiveCell

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDot_ConsultarDocs))
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.ExhibeTodo = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.Insertar = New System.Windows.Forms.ToolBarButton
        Me.Imprimir = New System.Windows.Forms.ToolBarButton
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtNombre = New System.Windows.Forms.TextBox
        Me.dtpFechaIni = New System.Windows.Forms.DateTimePicker
        Me.dtpFechaFin = New System.Windows.Forms.DateTimePicker
        Me.lblNumReg = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbMes = New System.Windows.Forms.ComboBox
        Me.PBar1 = New System.Windows.Forms.ProgressBar
        Me.lblTotal = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdDot = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.PrvD = New QuaneNix.DataGridTextBoxColumnNoActiveCell
        Me.NombreD = New QuaneNix.DataGridTextBoxColumnNoActiveCell
        Me.DocD = New QuaneNix.DataGridTextBoxColumnNoActiveCell
        Me.FecD = New QuaneNix.DataGridTextBoxColumnNoActiveCell
        Me.Act15 = New QuaneNix.DataGridTextBoxColumnNoActiveCell
        Me.Iva15 = New QuaneNix.DataGridTextBoxColumnNoActiveCell
        Me.Act10 = New QuaneNix.DataGridTextBoxColumnNoActiveCell
        Me.Iva10 = New QuaneNix.DataGridTextBoxColumnNoActiveCell
        Me.Va0 = New QuaneNix.DataGridTextBoxColumnNoActiveCell
        Me.VaEx = New QuaneNix.DataGridTextBoxColumnNoActiveCell
        Me.ActIm15 = New QuaneNix.DataGridTextBoxColumnNoActiveCell
        Me.IvaIm15 = New QuaneNix.DataGridTextBoxColumnNoActiveCell
        Me.ActIm10 = New QuaneNix.DataGridTextBoxColumnNoActiveCell
        Me.IvaIm10 = New QuaneNix.DataGridTextBoxColumnNoActiveCell
        Me.VaIm0 = New QuaneNix.DataGridTextBoxColumnNoActiveCell
        Me.VaImEx = New QuaneNix.DataGridTextBoxColumnNoActiveCell
        Me.IvaRet = New QuaneNix.DataGridTextBoxColumnNoActiveCell
        Me.IsrRet = New QuaneNix.DataGridTextBoxColumnNoActiveCell
        Me.IvaDevDsc = New QuaneNix.DataGridTextBoxColumnNoActiveCell
        Me.VaTot = New QuaneNix.DataGridTextBoxColumnNoActiveCell
        Me.IvaTot = New QuaneNix.DataGridTextBoxColumnNoActiveCell
        Me.Total = New QuaneNix.DataGridTextBoxColumnNoActiveCell
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.fraFec = New System.Windows.Forms.GroupBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.GroupBox2.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdDot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraFec.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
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
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton3, Me.ExhibeTodo, Me.ToolBarButton4, Me.Insertar, Me.ToolBarButton2, Me.Imprimir})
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
        Me.dtpFechaIni.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpFechaIni.Location = New System.Drawing.Point(8, 24)
        Me.dtpFechaIni.Name = "dtpFechaIni"
        Me.dtpFechaIni.Size = New System.Drawing.Size(88, 20)
        Me.dtpFechaIni.TabIndex = 67
        Me.ToolTip1.SetToolTip(Me.dtpFechaIni, "Fecha inicial")
        Me.dtpFechaIni.Value = New Date(2000, 1, 1, 10, 39, 0, 0)
        '
        'dtpFechaFin
        '
        Me.dtpFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.Short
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
        Me.lblNumReg.Size = New System.Drawing.Size(41, 20)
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
        Me.cmbMes.Items.AddRange(New Object() {"Enero", "Febrero", "Marzo", "Abril", "Mayo", "Junio", "Julio", "Agosto", "Septiembre", "Octubre", "Noviembre", "Diciembre", "Todos"})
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
        'lblTotal
        '
        Me.lblTotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotal.Location = New System.Drawing.Point(175, 606)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(105, 20)
        Me.lblTotal.TabIndex = 147
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblTotal, "Importe Total")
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
        Me.grdDot.Location = New System.Drawing.Point(16, 0)
        Me.grdDot.Name = "grdDot"
        Me.grdDot.ReadOnly = True
        Me.grdDot.Size = New System.Drawing.Size(888, 554)
        Me.grdDot.TabIndex = 57
        Me.grdDot.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdDot
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.PrvD, Me.NombreD, Me.DocD, Me.FecD, Me.Act15, Me.Iva15, Me.Act10, Me.Iva10, Me.Va0, Me.VaEx, Me.ActIm15, Me.IvaIm15, Me.ActIm10, Me.IvaIm10, Me.VaIm0, Me.VaImEx, Me.IvaRet, Me.IsrRet, Me.IvaDevDsc, Me.VaTot, Me.IvaTot, Me.Total})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tabDot"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'PrvD
        '
        Me.PrvD.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.PrvD.Format = ""
        Me.PrvD.FormatInfo = Nothing
        Me.PrvD.HeaderText = "Prv"
        Me.PrvD.MappingName = "aPrv"
        Me.PrvD.NullText = ""
        Me.PrvD.ReadOnly = True
        Me.PrvD.Width = 40
        '
        'NombreD
        '
        Me.NombreD.Format = ""
        Me.NombreD.FormatInfo = Nothing
        Me.NombreD.HeaderText = "             Nombre del proveedor"
        Me.NombreD.MappingName = "aNom"
        Me.NombreD.NullText = ""
        Me.NombreD.ReadOnly = True
        Me.NombreD.Width = 327
        '
        'DocD
        '
        Me.DocD.Format = ""
        Me.DocD.FormatInfo = Nothing
        Me.DocD.HeaderText = "    Factura"
        Me.DocD.MappingName = "aDoc"
        Me.DocD.NullText = ""
        Me.DocD.ReadOnly = True
        Me.DocD.Width = 80
        '
        'FecD
        '
        Me.FecD.Format = ""
        Me.FecD.FormatInfo = Nothing
        Me.FecD.HeaderText = "   Fecha"
        Me.FecD.MappingName = "aFec"
        Me.FecD.NullText = ""
        Me.FecD.ReadOnly = True
        Me.FecD.Width = 70
        '
        'Act15
        '
        Me.Act15.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Act15.Format = "##0"
        Me.Act15.FormatInfo = Nothing
        Me.Act15.HeaderText = "Act 15%  ."
        Me.Act15.MappingName = "aVa15"
        Me.Act15.NullText = ""
        Me.Act15.ReadOnly = True
        Me.Act15.Width = 70
        '
        'Iva15
        '
        Me.Iva15.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Iva15.Format = "##0"
        Me.Iva15.FormatInfo = Nothing
        Me.Iva15.HeaderText = "Iva15  ."
        Me.Iva15.MappingName = "aIv15"
        Me.Iva15.NullText = ""
        Me.Iva15.ReadOnly = True
        Me.Iva15.Width = 70
        '
        'Act10
        '
        Me.Act10.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Act10.Format = "##0"
        Me.Act10.FormatInfo = Nothing
        Me.Act10.HeaderText = "Va10  ."
        Me.Act10.MappingName = "aVa10"
        Me.Act10.NullText = ""
        Me.Act10.ReadOnly = True
        Me.Act10.Width = 70
        '
        'Iva10
        '
        Me.Iva10.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Iva10.Format = "##0"
        Me.Iva10.FormatInfo = Nothing
        Me.Iva10.HeaderText = "Iva10  ."
        Me.Iva10.MappingName = "aIv10"
        Me.Iva10.NullText = ""
        Me.Iva10.ReadOnly = True
        Me.Iva10.Width = 70
        '
        'Va0
        '
        Me.Va0.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Va0.Format = "##0"
        Me.Va0.FormatInfo = Nothing
        Me.Va0.HeaderText = "Act0  ."
        Me.Va0.MappingName = "aVa0"
        Me.Va0.NullText = ""
        Me.Va0.ReadOnly = True
        Me.Va0.Width = 70
        '
        'VaEx
        '
        Me.VaEx.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.VaEx.Format = "##0"
        Me.VaEx.FormatInfo = Nothing
        Me.VaEx.HeaderText = "ActEx  ."
        Me.VaEx.MappingName = "aVaEx"
        Me.VaEx.NullText = ""
        Me.VaEx.ReadOnly = True
        Me.VaEx.Width = 70
        '
        'ActIm15
        '
        Me.ActIm15.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.ActIm15.Format = "##0"
        Me.ActIm15.FormatInfo = Nothing
        Me.ActIm15.HeaderText = "ActIm15  ."
        Me.ActIm15.MappingName = "aVaIm15"
        Me.ActIm15.NullText = ""
        Me.ActIm15.ReadOnly = True
        Me.ActIm15.Width = 70
        '
        'IvaIm15
        '
        Me.IvaIm15.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.IvaIm15.Format = "##0"
        Me.IvaIm15.FormatInfo = Nothing
        Me.IvaIm15.HeaderText = "IvaIm15  ."
        Me.IvaIm15.MappingName = "aIvaIm15"
        Me.IvaIm15.NullText = ""
        Me.IvaIm15.ReadOnly = True
        Me.IvaIm15.Width = 70
        '
        'ActIm10
        '
        Me.ActIm10.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.ActIm10.Format = "##0"
        Me.ActIm10.FormatInfo = Nothing
        Me.ActIm10.HeaderText = "ActIm10  ."
        Me.ActIm10.MappingName = "aVaIm10"
        Me.ActIm10.NullText = ""
        Me.ActIm10.ReadOnly = True
        Me.ActIm10.Width = 70
        '
        'IvaIm10
        '
        Me.IvaIm10.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.IvaIm10.Format = "##0"
        Me.IvaIm10.FormatInfo = Nothing
        Me.IvaIm10.HeaderText = "IvaIm10  ."
        Me.IvaIm10.MappingName = "aIvaIm10"
        Me.IvaIm10.NullText = ""
        Me.IvaIm10.ReadOnly = True
        Me.IvaIm10.Width = 70
        '
        'VaIm0
        '
        Me.VaIm0.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.VaIm0.Format = "##0"
        Me.VaIm0.FormatInfo = Nothing
        Me.VaIm0.HeaderText = "ActIm0  ."
        Me.VaIm0.MappingName = "aVaIm0"
        Me.VaIm0.NullText = ""
        Me.VaIm0.ReadOnly = True
        Me.VaIm0.Width = 70
        '
        'VaImEx
        '
        Me.VaImEx.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.VaImEx.Format = "##0"
        Me.VaImEx.FormatInfo = Nothing
        Me.VaImEx.HeaderText = "ActImEx  ."
        Me.VaImEx.MappingName = "aVaImEx"
        Me.VaImEx.NullText = ""
        Me.VaImEx.ReadOnly = True
        Me.VaImEx.Width = 70
        '
        'IvaRet
        '
        Me.IvaRet.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.IvaRet.Format = "##0"
        Me.IvaRet.FormatInfo = Nothing
        Me.IvaRet.HeaderText = "IvaRet  ."
        Me.IvaRet.MappingName = "aIvaRet"
        Me.IvaRet.NullText = ""
        Me.IvaRet.ReadOnly = True
        Me.IvaRet.Width = 70
        '
        'IsrRet
        '
        Me.IsrRet.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.IsrRet.Format = "##0"
        Me.IsrRet.FormatInfo = Nothing
        Me.IsrRet.HeaderText = "IsrRet  ."
        Me.IsrRet.MappingName = "aIsrRet"
        Me.IsrRet.NullText = ""
        Me.IsrRet.ReadOnly = True
        Me.IsrRet.Width = 70
        '
        'IvaDevDsc
        '
        Me.IvaDevDsc.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.IvaDevDsc.Format = "##0"
        Me.IvaDevDsc.FormatInfo = Nothing
        Me.IvaDevDsc.HeaderText = "IvaDevDsc  ."
        Me.IvaDevDsc.MappingName = "aIvaDevDsc"
        Me.IvaDevDsc.NullText = ""
        Me.IvaDevDsc.ReadOnly = True
        Me.IvaDevDsc.Width = 70
        '
        'VaTot
        '
        Me.VaTot.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.VaTot.Format = "##0"
        Me.VaTot.FormatInfo = Nothing
        Me.VaTot.HeaderText = "ActTot  ."
        Me.VaTot.MappingName = "aVaTot"
        Me.VaTot.NullText = ""
        Me.VaTot.ReadOnly = True
        Me.VaTot.Width = 70
        '
        'IvaTot
        '
        Me.IvaTot.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.IvaTot.Format = "##0"
        Me.IvaTot.FormatInfo = Nothing
        Me.IvaTot.HeaderText = "IvaTot  ."
        Me.IvaTot.MappingName = "aIvaTot"
        Me.IvaTot.NullText = ""
        Me.IvaTot.ReadOnly = True
        Me.IvaTot.Width = 70
        '
        'Total
        '
        Me.Total.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Total.Format = "##0"
        Me.Total.FormatInfo = Nothing
        Me.Total.HeaderText = "Total  ."
        Me.Total.MappingName = "aTotal"
        Me.Total.NullText = ""
        Me.Total.ReadOnly = True
        Me.Total.Width = 70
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
        'frmDot_ConsultarDocs
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(918, 668)
        Me.Controls.Add(Me.lblTotal)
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
        Me.Name = "frmDot_ConsultarDocs"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema DIOT  - Consultar Documentos"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdDot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraFec.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
