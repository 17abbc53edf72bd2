Option Strict Off
Option Explicit On 
Partial Class frmDot_ConsultarUsuarios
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

    Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents sbpLicencia As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbaPrincipal As System.Windows.Forms.StatusBar
    Friend WithEvents sbpEmpresa As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpNumeroUsuario As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpNombreUsuario As System.Windows.Forms.StatusBarPanel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents tlbPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Insertar As System.Windows.Forms.ToolBarButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents DataGridTextBoxColumn1 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTextBoxColumn2 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTextBoxColumn3 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTextBoxColumn4 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents grdUsuarios As System.Windows.Forms.DataGrid
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents DataGridTextBoxColumn5 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTextBoxColumn6 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTextBoxColumn7 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTextBoxColumn8 As DataGridTextBoxColumnNoActiveCell

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDot_ConsultarUsuarios))
        Me.Imprimir = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton()
        Me.sbpLicencia = New System.Windows.Forms.StatusBarPanel()
        Me.sbaPrincipal = New System.Windows.Forms.StatusBar()
        Me.sbpEmpresa = New System.Windows.Forms.StatusBarPanel()
        Me.sbpNumeroUsuario = New System.Windows.Forms.StatusBarPanel()
        Me.sbpNombreUsuario = New System.Windows.Forms.StatusBarPanel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.grdUsuarios = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.DataGridTextBoxColumn5 = New DataGridTextBoxColumnNoActiveCell()
        Me.DataGridTextBoxColumn6 = New DataGridTextBoxColumnNoActiveCell()
        Me.DataGridTextBoxColumn7 = New DataGridTextBoxColumnNoActiveCell()
        Me.DataGridTextBoxColumn8 = New DataGridTextBoxColumnNoActiveCell()
        Me.tlbPrincipal = New System.Windows.Forms.ToolBar()
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.Insertar = New System.Windows.Forms.ToolBarButton()
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        CType(Me.sbpLicencia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpEmpresa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpNumeroUsuario, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpNombreUsuario, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdUsuarios, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Imprimir
        '
        Me.Imprimir.ImageIndex = 0
        Me.Imprimir.Name = "Imprimir"
        Me.Imprimir.ToolTipText = "Imprimir"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'sbpLicencia
        '
        Me.sbpLicencia.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.sbpLicencia.Name = "sbpLicencia"
        Me.sbpLicencia.ToolTipText = "Licencia"
        Me.sbpLicencia.Width = 50
        '
        'sbaPrincipal
        '
        Me.sbaPrincipal.Location = New System.Drawing.Point(0, 652)
        Me.sbaPrincipal.Name = "sbaPrincipal"
        Me.sbaPrincipal.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbpLicencia, Me.sbpEmpresa, Me.sbpNumeroUsuario, Me.sbpNombreUsuario})
        Me.sbaPrincipal.ShowPanels = True
        Me.sbaPrincipal.Size = New System.Drawing.Size(584, 16)
        Me.sbaPrincipal.SizingGrip = False
        Me.sbaPrincipal.TabIndex = 64
        '
        'sbpEmpresa
        '
        Me.sbpEmpresa.Name = "sbpEmpresa"
        Me.sbpEmpresa.ToolTipText = "Empresa Autorizada"
        Me.sbpEmpresa.Width = 250
        '
        'sbpNumeroUsuario
        '
        Me.sbpNumeroUsuario.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.sbpNumeroUsuario.Name = "sbpNumeroUsuario"
        Me.sbpNumeroUsuario.ToolTipText = "Número de supervisor"
        Me.sbpNumeroUsuario.Width = 40
        '
        'sbpNombreUsuario
        '
        Me.sbpNombreUsuario.Name = "sbpNombreUsuario"
        Me.sbpNombreUsuario.ToolTipText = "Nombre de supervisor"
        Me.sbpNombreUsuario.Width = 238
        '
        'grdUsuarios
        '
        Me.grdUsuarios.CaptionForeColor = System.Drawing.Color.White
        Me.grdUsuarios.DataMember = ""
        Me.grdUsuarios.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdUsuarios.Location = New System.Drawing.Point(8, 16)
        Me.grdUsuarios.Name = "grdUsuarios"
        Me.grdUsuarios.ReadOnly = True
        Me.grdUsuarios.Size = New System.Drawing.Size(552, 554)
        Me.grdUsuarios.TabIndex = 20
        Me.grdUsuarios.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.grdUsuarios.TabStop = False
        Me.ToolTip1.SetToolTip(Me.grdUsuarios, "Usuarios")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdUsuarios
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn5, Me.DataGridTextBoxColumn6, Me.DataGridTextBoxColumn7, Me.DataGridTextBoxColumn8})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "SegUsuarios"
        '
        'DataGridTextBoxColumn5
        '
        Me.DataGridTextBoxColumn5.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.DataGridTextBoxColumn5.Format = ""
        Me.DataGridTextBoxColumn5.FormatInfo = Nothing
        Me.DataGridTextBoxColumn5.HeaderText = "Usuario"
        Me.DataGridTextBoxColumn5.MappingName = "SegUsuarios_ClaveUsuario"
        Me.DataGridTextBoxColumn5.NullText = ""
        Me.DataGridTextBoxColumn5.ReadOnly = True
        Me.DataGridTextBoxColumn5.Width = 70
        '
        'DataGridTextBoxColumn6
        '
        Me.DataGridTextBoxColumn6.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.DataGridTextBoxColumn6.Format = ""
        Me.DataGridTextBoxColumn6.FormatInfo = Nothing
        Me.DataGridTextBoxColumn6.HeaderText = "Status"
        Me.DataGridTextBoxColumn6.MappingName = "SegUsuarios_StatusActivo"
        Me.DataGridTextBoxColumn6.NullText = ""
        Me.DataGridTextBoxColumn6.ReadOnly = True
        Me.DataGridTextBoxColumn6.Width = 40
        '
        'DataGridTextBoxColumn7
        '
        Me.DataGridTextBoxColumn7.Format = ""
        Me.DataGridTextBoxColumn7.FormatInfo = Nothing
        Me.DataGridTextBoxColumn7.HeaderText = "Nombre del Usuario"
        Me.DataGridTextBoxColumn7.MappingName = "SegUsuarios_NombreUsuario"
        Me.DataGridTextBoxColumn7.NullText = ""
        Me.DataGridTextBoxColumn7.ReadOnly = True
        Me.DataGridTextBoxColumn7.Width = 280
        '
        'DataGridTextBoxColumn8
        '
        Me.DataGridTextBoxColumn8.Format = ""
        Me.DataGridTextBoxColumn8.FormatInfo = Nothing
        Me.DataGridTextBoxColumn8.HeaderText = "Nombre Corto"
        Me.DataGridTextBoxColumn8.MappingName = "SegUsuarios_NombreCorto"
        Me.DataGridTextBoxColumn8.NullText = ""
        Me.DataGridTextBoxColumn8.ReadOnly = True
        Me.DataGridTextBoxColumn8.Width = 120
        '
        'tlbPrincipal
        '
        Me.tlbPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.Insertar, Me.ToolBarButton3, Me.Imprimir})
        Me.tlbPrincipal.DropDownArrows = True
        Me.tlbPrincipal.ImageList = Me.imlToolBar
        Me.tlbPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tlbPrincipal.Name = "tlbPrincipal"
        Me.tlbPrincipal.ShowToolTips = True
        Me.tlbPrincipal.Size = New System.Drawing.Size(584, 28)
        Me.tlbPrincipal.TabIndex = 65
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Insertar
        '
        Me.Insertar.ImageIndex = 1
        Me.Insertar.Name = "Insertar"
        Me.Insertar.ToolTipText = "Insertar"
        '
        'imlToolBar
        '
        Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdUsuarios)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(570, 576)
        Me.GroupBox1.TabIndex = 62
        Me.GroupBox1.TabStop = False
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(16, 614)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 63
        Me.PicLogo.TabStop = False
        '
        'frmDot_ConsultarUsuarios
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(584, 668)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.sbaPrincipal)
        Me.Controls.Add(Me.tlbPrincipal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDot_ConsultarUsuarios"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema DIOT - Consultar Usuarios"
        CType(Me.sbpLicencia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpEmpresa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpNumeroUsuario, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpNombreUsuario, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdUsuarios, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
