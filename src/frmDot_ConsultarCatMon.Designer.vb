<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDot_ConsultarCatMon
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerStepThrough()> _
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

    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ExhibeTodo As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Insertar As System.Windows.Forms.ToolBarButton
    Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Clave As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Descripcion As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents grdConc As System.Windows.Forms.DataGrid
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDot_ConsultarCatMon))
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
            Me.GroupBox2 = New System.Windows.Forms.GroupBox
            Me.Label2 = New System.Windows.Forms.Label
            Me.GroupBox1 = New System.Windows.Forms.GroupBox
            Me.grdConc = New System.Windows.Forms.DataGrid
            Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
            Me.Clave = New QuaneNix.DataGridTextBoxColumnNoActiveCell
            Me.Descripcion = New QuaneNix.DataGridTextBoxColumnNoActiveCell
            Me.lblReg = New System.Windows.Forms.Label
            Me.PicLogo = New System.Windows.Forms.PictureBox
            Me.GroupBox2.SuspendLayout()
            Me.GroupBox1.SuspendLayout()
            CType(Me.grdConc, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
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
            Me.tbaPrincipal.Size = New System.Drawing.Size(504, 28)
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
            Me.txtNombre.Size = New System.Drawing.Size(240, 20)
            Me.txtNombre.TabIndex = 0
            Me.ToolTip1.SetToolTip(Me.txtNombre, "Descripción del centro de costo")
            '
            'GroupBox2
            '
            Me.GroupBox2.Controls.Add(Me.Label2)
            Me.GroupBox2.Controls.Add(Me.txtNombre)
            Me.GroupBox2.Location = New System.Drawing.Point(240, 605)
            Me.GroupBox2.Name = "GroupBox2"
            Me.GroupBox2.Size = New System.Drawing.Size(256, 48)
            Me.GroupBox2.TabIndex = 63
            Me.GroupBox2.TabStop = False
            '
            'Label2
            '
            Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.Label2.Location = New System.Drawing.Point(8, 8)
            Me.Label2.Name = "Label2"
            Me.Label2.Size = New System.Drawing.Size(240, 16)
            Me.Label2.TabIndex = 2
            Me.Label2.Text = "Búsqueda por descripción"
            Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
            '
            'GroupBox1
            '
            Me.GroupBox1.Controls.Add(Me.grdConc)
            Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
            Me.GroupBox1.Name = "GroupBox1"
            Me.GroupBox1.Size = New System.Drawing.Size(488, 567)
            Me.GroupBox1.TabIndex = 66
            Me.GroupBox1.TabStop = False
            '
            'grdConc
            '
            Me.grdConc.CaptionForeColor = System.Drawing.Color.White
            Me.grdConc.DataMember = ""
            Me.grdConc.HeaderForeColor = System.Drawing.SystemColors.ControlText
            Me.grdConc.Location = New System.Drawing.Point(8, 8)
            Me.grdConc.Name = "grdConc"
            Me.grdConc.ReadOnly = True
            Me.grdConc.Size = New System.Drawing.Size(472, 549)
            Me.grdConc.TabIndex = 57
            Me.grdConc.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
            '
            'DataGridTableStyle1
            '
            Me.DataGridTableStyle1.DataGrid = Me.grdConc
            Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Clave, Me.Descripcion})
            Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
            Me.DataGridTableStyle1.MappingName = "grdConc"
            Me.DataGridTableStyle1.ReadOnly = True
            '
            'Clave
            '
            Me.Clave.Format = ""
            Me.Clave.FormatInfo = Nothing
            Me.Clave.HeaderText = "Clave"
            Me.Clave.MappingName = "aCve"
            Me.Clave.NullText = ""
            Me.Clave.ReadOnly = True
            Me.Clave.Width = 40
            '
            'Descripcion
            '
            Me.Descripcion.Format = ""
            Me.Descripcion.FormatInfo = Nothing
            Me.Descripcion.HeaderText = "           Descripción"
            Me.Descripcion.MappingName = "aDes"
            Me.Descripcion.NullText = ""
            Me.Descripcion.ReadOnly = True
            Me.Descripcion.Width = 375
            '
            'lblReg
            '
            Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.lblReg.Location = New System.Drawing.Point(16, 602)
            Me.lblReg.Name = "lblReg"
            Me.lblReg.Size = New System.Drawing.Size(41, 16)
            Me.lblReg.TabIndex = 165
            Me.lblReg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'PicLogo
            '
            Me.PicLogo.Location = New System.Drawing.Point(8, 621)
            Me.PicLogo.Name = "PicLogo"
            Me.PicLogo.Size = New System.Drawing.Size(92, 32)
            Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
            Me.PicLogo.TabIndex = 65
            Me.PicLogo.TabStop = False
            '
            'frmDor_ConsultarCatMon
            '
            Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
            Me.ClientSize = New System.Drawing.Size(504, 668)
            Me.Controls.Add(Me.lblReg)
            Me.Controls.Add(Me.PicLogo)
            Me.Controls.Add(Me.GroupBox1)
            Me.Controls.Add(Me.tbaPrincipal)
            Me.Controls.Add(Me.GroupBox2)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "frmDor_ConsultarCatMon"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            Me.Text = "Sistema de Contabilidad - Consultar catálogo monedas SAT"
            Me.GroupBox2.ResumeLayout(False)
            Me.GroupBox2.PerformLayout()
            Me.GroupBox1.ResumeLayout(False)
            CType(Me.grdConc, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)
            Me.PerformLayout()

    End Sub

End Class
