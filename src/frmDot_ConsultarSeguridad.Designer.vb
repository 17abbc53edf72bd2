<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmDot_ConsultarSeguridad
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Usuarios As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ExhibeTodo As System.Windows.Forms.ToolBarButton
    Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
    Friend WithEvents sbaPrincipal As System.Windows.Forms.StatusBar
    Friend WithEvents sbpNumeroEmpresa As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpNombreEmpresa As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpNumeroUsuario As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpNombreUsuario As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpServidorAutorizado As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpLicenciaPc As System.Windows.Forms.StatusBarPanel
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents grdSeguridad As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConsultarUsuarios As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExhibeTodo As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtUsuario As ControlTextBoxEntero.clase_TextBoxEntero
    Friend WithEvents CmbTipo As System.Windows.Forms.ComboBox
    Friend WithEvents dtpFecha1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFecha2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblProcesos As System.Windows.Forms.Label
    Friend WithEvents lblReportes As System.Windows.Forms.Label
    Friend WithEvents lblModificaciones As System.Windows.Forms.Label
    Friend WithEvents lblBajas As System.Windows.Forms.Label
    Friend WithEvents lblAltas As System.Windows.Forms.Label
    Friend WithEvents lblSalidas As System.Windows.Forms.Label
    Friend WithEvents lblEntradas As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblRegistros As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Usuario As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Fecha As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Hora As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Tipo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Actividad As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UsuarioCnt As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombreCnt As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FechaCnt As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents HoraCnt As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ActividadCnt As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents TipoCnt As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents UsuarioDot As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombreDot As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FechaDot As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents HoraDot As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents TipoDot As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ActividadDot As DataGridTextBoxColumnNoActiveCell
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDot_ConsultarSeguridad))
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
        Me.Usuarios = New System.Windows.Forms.ToolBarButton
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ExhibeTodo = New System.Windows.Forms.ToolBarButton
        Me.Imprimir = New System.Windows.Forms.ToolBarButton
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.sbaPrincipal = New System.Windows.Forms.StatusBar
        Me.sbpNumeroEmpresa = New System.Windows.Forms.StatusBarPanel
        Me.sbpNombreEmpresa = New System.Windows.Forms.StatusBarPanel
        Me.sbpNumeroUsuario = New System.Windows.Forms.StatusBarPanel
        Me.sbpNombreUsuario = New System.Windows.Forms.StatusBarPanel
        Me.sbpServidorAutorizado = New System.Windows.Forms.StatusBarPanel
        Me.sbpLicenciaPc = New System.Windows.Forms.StatusBarPanel
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdSeguridad = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.UsuarioDot = New DataGridTextBoxColumnNoActiveCell
        Me.NombreDot = New DataGridTextBoxColumnNoActiveCell
        Me.FechaDot = New DataGridTextBoxColumnNoActiveCell
        Me.HoraDot = New DataGridTextBoxColumnNoActiveCell
        Me.TipoDot = New DataGridTextBoxColumnNoActiveCell
        Me.ActividadDot = New DataGridTextBoxColumnNoActiveCell
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.mnuConsultarUsuarios = New System.Windows.Forms.MenuItem
        Me.mnuExhibeTodo = New System.Windows.Forms.MenuItem
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtUsuario = New ControlTextBoxEntero.clase_TextBoxEntero
        Me.CmbTipo = New System.Windows.Forms.ComboBox
        Me.dtpFecha1 = New System.Windows.Forms.DateTimePicker
        Me.dtpFecha2 = New System.Windows.Forms.DateTimePicker
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblProcesos = New System.Windows.Forms.Label
        Me.lblReportes = New System.Windows.Forms.Label
        Me.lblModificaciones = New System.Windows.Forms.Label
        Me.lblBajas = New System.Windows.Forms.Label
        Me.lblAltas = New System.Windows.Forms.Label
        Me.lblSalidas = New System.Windows.Forms.Label
        Me.lblEntradas = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblRegistros = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.sbpNumeroEmpresa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpNombreEmpresa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpNumeroUsuario, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpNombreUsuario, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpServidorAutorizado, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpLicenciaPc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdSeguridad, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.Name = "ToolBarButton5"
        Me.ToolBarButton5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Usuarios
        '
        Me.Usuarios.ImageIndex = 2
        Me.Usuarios.Name = "Usuarios"
        Me.Usuarios.ToolTipText = "Consultar usuarios"
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.Usuarios, Me.ToolBarButton3, Me.ExhibeTodo, Me.ToolBarButton5, Me.Imprimir})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(880, 28)
        Me.tbaPrincipal.TabIndex = 63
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
        'ExhibeTodo
        '
        Me.ExhibeTodo.ImageIndex = 3
        Me.ExhibeTodo.Name = "ExhibeTodo"
        Me.ExhibeTodo.ToolTipText = "Exhibe todo"
        '
        'Imprimir
        '
        Me.Imprimir.ImageIndex = 0
        Me.Imprimir.Name = "Imprimir"
        Me.Imprimir.ToolTipText = "Imprimir"
        '
        'imlToolBar
        '
        Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
        '
        'sbaPrincipal
        '
        Me.sbaPrincipal.Location = New System.Drawing.Point(0, 646)
        Me.sbaPrincipal.Name = "sbaPrincipal"
        Me.sbaPrincipal.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbpNumeroEmpresa, Me.sbpNombreEmpresa, Me.sbpNumeroUsuario, Me.sbpNombreUsuario, Me.sbpServidorAutorizado, Me.sbpLicenciaPc})
        Me.sbaPrincipal.ShowPanels = True
        Me.sbaPrincipal.Size = New System.Drawing.Size(880, 22)
        Me.sbaPrincipal.SizingGrip = False
        Me.sbaPrincipal.TabIndex = 64
        '
        'sbpNumeroEmpresa
        '
        Me.sbpNumeroEmpresa.Name = "sbpNumeroEmpresa"
        Me.sbpNumeroEmpresa.ToolTipText = "Número de licencia autorizada"
        Me.sbpNumeroEmpresa.Width = 65
        '
        'sbpNombreEmpresa
        '
        Me.sbpNombreEmpresa.Name = "sbpNombreEmpresa"
        Me.sbpNombreEmpresa.ToolTipText = "Nombre de empresa autorizada"
        Me.sbpNombreEmpresa.Width = 305
        '
        'sbpNumeroUsuario
        '
        Me.sbpNumeroUsuario.Name = "sbpNumeroUsuario"
        Me.sbpNumeroUsuario.ToolTipText = "Número de usuario"
        Me.sbpNumeroUsuario.Width = 55
        '
        'sbpNombreUsuario
        '
        Me.sbpNombreUsuario.Name = "sbpNombreUsuario"
        Me.sbpNombreUsuario.ToolTipText = "Nombre de usuario"
        Me.sbpNombreUsuario.Width = 305
        '
        'sbpServidorAutorizado
        '
        Me.sbpServidorAutorizado.MinWidth = 18
        Me.sbpServidorAutorizado.Name = "sbpServidorAutorizado"
        Me.sbpServidorAutorizado.ToolTipText = "Servidor Autorizado"
        '
        'sbpLicenciaPc
        '
        Me.sbpLicenciaPc.MinWidth = 16
        Me.sbpLicenciaPc.Name = "sbpLicenciaPc"
        Me.sbpLicenciaPc.ToolTipText = "Licencia Pc autorizada"
        Me.sbpLicenciaPc.Width = 45
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 608)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 62
        Me.PicLogo.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdSeguridad)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(864, 514)
        Me.GroupBox1.TabIndex = 60
        Me.GroupBox1.TabStop = False
        '
        'grdSeguridad
        '
        Me.grdSeguridad.CaptionForeColor = System.Drawing.Color.White
        Me.grdSeguridad.DataMember = ""
        Me.grdSeguridad.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdSeguridad.Location = New System.Drawing.Point(8, 8)
        Me.grdSeguridad.Name = "grdSeguridad"
        Me.grdSeguridad.ReadOnly = True
        Me.grdSeguridad.Size = New System.Drawing.Size(848, 500)
        Me.grdSeguridad.TabIndex = 20
        Me.grdSeguridad.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.grdSeguridad.TabStop = False
        Me.ToolTip1.SetToolTip(Me.grdSeguridad, "Registros de seguridad")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdSeguridad
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.UsuarioDot, Me.NombreDot, Me.FechaDot, Me.HoraDot, Me.TipoDot, Me.ActividadDot})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tblGrid"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'UsuarioDot
        '
        Me.UsuarioDot.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.UsuarioDot.Format = ""
        Me.UsuarioDot.FormatInfo = Nothing
        Me.UsuarioDot.HeaderText = "Usuario"
        Me.UsuarioDot.MappingName = "DotSeguridad_NumeroUsuario"
        Me.UsuarioDot.NullText = ""
        Me.UsuarioDot.ReadOnly = True
        Me.UsuarioDot.Width = 50
        '
        'NombreDot
        '
        Me.NombreDot.Format = ""
        Me.NombreDot.FormatInfo = Nothing
        Me.NombreDot.HeaderText = "                 Nombre "
        Me.NombreDot.MappingName = "DotSeguridad_NombreUsuario"
        Me.NombreDot.NullText = ""
        Me.NombreDot.ReadOnly = True
        Me.NombreDot.Width = 150
        '
        'FechaDot
        '
        Me.FechaDot.Format = ""
        Me.FechaDot.FormatInfo = Nothing
        Me.FechaDot.HeaderText = "     Fecha "
        Me.FechaDot.MappingName = "DotSeguridad_Fecha"
        Me.FechaDot.NullText = ""
        Me.FechaDot.ReadOnly = True
        Me.FechaDot.Width = 70
        '
        'HoraDot
        '
        Me.HoraDot.Format = ""
        Me.HoraDot.FormatInfo = Nothing
        Me.HoraDot.HeaderText = "       Hora"
        Me.HoraDot.MappingName = "DotSeguridad_Hora"
        Me.HoraDot.NullText = ""
        Me.HoraDot.ReadOnly = True
        Me.HoraDot.Width = 70
        '
        'TipoDot
        '
        Me.TipoDot.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.TipoDot.Format = ""
        Me.TipoDot.FormatInfo = Nothing
        Me.TipoDot.HeaderText = "Tipo"
        Me.TipoDot.MappingName = "DotSeguridad_Tipo"
        Me.TipoDot.NullText = ""
        Me.TipoDot.ReadOnly = True
        Me.TipoDot.Width = 30
        '
        'ActividadDot
        '
        Me.ActividadDot.Format = ""
        Me.ActividadDot.FormatInfo = Nothing
        Me.ActividadDot.HeaderText = "                               Actividad"
        Me.ActividadDot.MappingName = "DotSeguridad_Actividad"
        Me.ActividadDot.NullText = ""
        Me.ActividadDot.ReadOnly = True
        Me.ActividadDot.Width = 500
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConsultarUsuarios, Me.mnuExhibeTodo})
        '
        'mnuConsultarUsuarios
        '
        Me.mnuConsultarUsuarios.Index = 0
        Me.mnuConsultarUsuarios.Text = "Consultar usuarios"
        '
        'mnuExhibeTodo
        '
        Me.mnuExhibeTodo.Index = 1
        Me.mnuExhibeTodo.Text = "Exhibe todo"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.txtUsuario)
        Me.GroupBox3.Controls.Add(Me.CmbTipo)
        Me.GroupBox3.Controls.Add(Me.dtpFecha1)
        Me.GroupBox3.Controls.Add(Me.dtpFecha2)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Location = New System.Drawing.Point(488, 552)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(384, 48)
        Me.GroupBox3.TabIndex = 59
        Me.GroupBox3.TabStop = False
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Location = New System.Drawing.Point(288, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(88, 16)
        Me.Label11.TabIndex = 14
        Me.Label11.Text = "A fecha"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtUsuario
        '
        Me.txtUsuario.ContextMenu = Me.ContextMenu1
        Me.txtUsuario.Location = New System.Drawing.Point(8, 24)
        Me.txtUsuario.MaxLength = 4
        Me.txtUsuario.Name = "txtUsuario"
        Me.txtUsuario.Size = New System.Drawing.Size(48, 20)
        Me.txtUsuario.TabIndex = 0
        Me.txtUsuario.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CmbTipo
        '
        Me.CmbTipo.DisplayMember = "Todos"
        Me.CmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbTipo.Items.AddRange(New Object() {"Todos", "Entradas", "Salidas", "Altas", "Bajas", "Modificaciónes", "Reportes", "Procesos Automáticos"})
        Me.CmbTipo.Location = New System.Drawing.Point(64, 24)
        Me.CmbTipo.Name = "CmbTipo"
        Me.CmbTipo.Size = New System.Drawing.Size(128, 21)
        Me.CmbTipo.TabIndex = 1
        '
        'dtpFecha1
        '
        Me.dtpFecha1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecha1.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.dtpFecha1.Location = New System.Drawing.Point(200, 24)
        Me.dtpFecha1.MaxDate = New Date(2099, 12, 31, 0, 0, 0, 0)
        Me.dtpFecha1.MinDate = New Date(2000, 1, 1, 0, 0, 0, 0)
        Me.dtpFecha1.Name = "dtpFecha1"
        Me.dtpFecha1.Size = New System.Drawing.Size(88, 20)
        Me.dtpFecha1.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.dtpFecha1, "Fecha inicial")
        Me.dtpFecha1.Value = New Date(2000, 1, 1, 10, 39, 0, 0)
        '
        'dtpFecha2
        '
        Me.dtpFecha2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecha2.Location = New System.Drawing.Point(288, 24)
        Me.dtpFecha2.Name = "dtpFecha2"
        Me.dtpFecha2.Size = New System.Drawing.Size(88, 20)
        Me.dtpFecha2.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.dtpFecha2, "Fecha final")
        Me.dtpFecha2.Value = New Date(2099, 12, 31, 0, 0, 0, 0)
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Location = New System.Drawing.Point(64, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(128, 16)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "Tipo"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Location = New System.Drawing.Point(8, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 16)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "Usuario"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label13
        '
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label13.Location = New System.Drawing.Point(200, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(88, 16)
        Me.Label13.TabIndex = 13
        Me.Label13.Text = "De fecha"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblProcesos)
        Me.GroupBox2.Controls.Add(Me.lblReportes)
        Me.GroupBox2.Controls.Add(Me.lblModificaciones)
        Me.GroupBox2.Controls.Add(Me.lblBajas)
        Me.GroupBox2.Controls.Add(Me.lblAltas)
        Me.GroupBox2.Controls.Add(Me.lblSalidas)
        Me.GroupBox2.Controls.Add(Me.lblEntradas)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.lblRegistros)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 552)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(416, 48)
        Me.GroupBox2.TabIndex = 61
        Me.GroupBox2.TabStop = False
        '
        'lblProcesos
        '
        Me.lblProcesos.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblProcesos.Location = New System.Drawing.Point(360, 26)
        Me.lblProcesos.Name = "lblProcesos"
        Me.lblProcesos.Size = New System.Drawing.Size(48, 16)
        Me.lblProcesos.TabIndex = 18
        Me.lblProcesos.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblProcesos, "Número de procesos automáticos ejecutados")
        '
        'lblReportes
        '
        Me.lblReportes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReportes.Location = New System.Drawing.Point(312, 26)
        Me.lblReportes.Name = "lblReportes"
        Me.lblReportes.Size = New System.Drawing.Size(48, 16)
        Me.lblReportes.TabIndex = 17
        Me.lblReportes.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblReportes, "Número de impresiones de reportes solicitados")
        '
        'lblModificaciones
        '
        Me.lblModificaciones.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblModificaciones.Location = New System.Drawing.Point(264, 26)
        Me.lblModificaciones.Name = "lblModificaciones"
        Me.lblModificaciones.Size = New System.Drawing.Size(48, 16)
        Me.lblModificaciones.TabIndex = 16
        Me.lblModificaciones.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblModificaciones, "Número de modificaciones a registros")
        '
        'lblBajas
        '
        Me.lblBajas.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBajas.Location = New System.Drawing.Point(216, 26)
        Me.lblBajas.Name = "lblBajas"
        Me.lblBajas.Size = New System.Drawing.Size(48, 16)
        Me.lblBajas.TabIndex = 15
        Me.lblBajas.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblBajas, "Número de bajas de registros")
        '
        'lblAltas
        '
        Me.lblAltas.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAltas.Location = New System.Drawing.Point(168, 26)
        Me.lblAltas.Name = "lblAltas"
        Me.lblAltas.Size = New System.Drawing.Size(48, 16)
        Me.lblAltas.TabIndex = 14
        Me.lblAltas.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblAltas, "Número de altas de registros")
        '
        'lblSalidas
        '
        Me.lblSalidas.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSalidas.Location = New System.Drawing.Point(120, 26)
        Me.lblSalidas.Name = "lblSalidas"
        Me.lblSalidas.Size = New System.Drawing.Size(48, 16)
        Me.lblSalidas.TabIndex = 13
        Me.lblSalidas.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblSalidas, "Número de salidas del sistema")
        '
        'lblEntradas
        '
        Me.lblEntradas.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEntradas.Location = New System.Drawing.Point(72, 26)
        Me.lblEntradas.Name = "lblEntradas"
        Me.lblEntradas.Size = New System.Drawing.Size(48, 16)
        Me.lblEntradas.TabIndex = 12
        Me.lblEntradas.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblEntradas, "Número de entradas, o accesos al sistema")
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(360, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 16)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Procesos"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(312, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 16)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Reportes"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(264, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 16)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Modifica"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(216, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 16)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Bajas"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(168, 10)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(48, 16)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Altas"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(120, 10)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(48, 16)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Salidas"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(72, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(48, 16)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Entradas"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(11, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Total"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRegistros
        '
        Me.lblRegistros.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRegistros.Location = New System.Drawing.Point(11, 26)
        Me.lblRegistros.Name = "lblRegistros"
        Me.lblRegistros.Size = New System.Drawing.Size(48, 16)
        Me.lblRegistros.TabIndex = 0
        Me.lblRegistros.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblRegistros, "Número de registros")
        '
        'frmDot_ConsultarSeguridad
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(880, 668)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.sbaPrincipal)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDot_ConsultarSeguridad"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema DIOT - Consultar Seguridad"
        CType(Me.sbpNumeroEmpresa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpNombreEmpresa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpNumeroUsuario, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpNombreUsuario, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpServidorAutorizado, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpLicenciaPc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdSeguridad, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
