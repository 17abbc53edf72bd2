Partial Public Class frmDot_ConsultaProveedores
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtGpo As System.Windows.Forms.TextBox
    Friend WithEvents txtSel As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmnuSel As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConSel As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuConGpo As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuGpo As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents grdPrv As System.Windows.Forms.DataGrid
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
    Friend WithEvents chkRepCom As System.Windows.Forms.CheckBox
    Friend WithEvents Cuenta As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NomComerc As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents ClaveD As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents RfcD As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombreD As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ComercialD As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CuentaD As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DomD As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ColD As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CiudadD As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NomCiuD As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents TelD As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FaxD As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents EmailD As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FolioD As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CurpD As QuaneNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GrupoD As QuaneNix.DataGridTextBoxColumnNoActiveCell
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDot_ConsultaProveedores))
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
        Me.txtGpo = New System.Windows.Forms.TextBox
        Me.cmnuConGpo = New System.Windows.Forms.ContextMenu
        Me.cmnuGpo = New System.Windows.Forms.MenuItem
        Me.txtSel = New System.Windows.Forms.TextBox
        Me.cmnuSel = New System.Windows.Forms.ContextMenu
        Me.mnuConSel = New System.Windows.Forms.MenuItem
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.chkRepCom = New System.Windows.Forms.CheckBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdPrv = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.ClaveD = New QuaneNix.DataGridTextBoxColumnNoActiveCell
        Me.RfcD = New QuaneNix.DataGridTextBoxColumnNoActiveCell
        Me.NombreD = New QuaneNix.DataGridTextBoxColumnNoActiveCell
        Me.ComercialD = New QuaneNix.DataGridTextBoxColumnNoActiveCell
        Me.CuentaD = New QuaneNix.DataGridTextBoxColumnNoActiveCell
        Me.DomD = New QuaneNix.DataGridTextBoxColumnNoActiveCell
        Me.ColD = New QuaneNix.DataGridTextBoxColumnNoActiveCell
        Me.CiudadD = New QuaneNix.DataGridTextBoxColumnNoActiveCell
        Me.NomCiuD = New QuaneNix.DataGridTextBoxColumnNoActiveCell
        Me.TelD = New QuaneNix.DataGridTextBoxColumnNoActiveCell
        Me.FaxD = New QuaneNix.DataGridTextBoxColumnNoActiveCell
        Me.EmailD = New QuaneNix.DataGridTextBoxColumnNoActiveCell
        Me.FolioD = New QuaneNix.DataGridTextBoxColumnNoActiveCell
        Me.CurpD = New QuaneNix.DataGridTextBoxColumnNoActiveCell
        Me.GrupoD = New QuaneNix.DataGridTextBoxColumnNoActiveCell
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox2.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdPrv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'txtGpo
        '
        Me.txtGpo.ContextMenu = Me.cmnuConGpo
        Me.txtGpo.Location = New System.Drawing.Point(8, 24)
        Me.txtGpo.MaxLength = 3
        Me.txtGpo.Name = "txtGpo"
        Me.txtGpo.Size = New System.Drawing.Size(32, 20)
        Me.txtGpo.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtGpo, "Clic derecho para consultar grupos")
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
        'txtSel
        '
        Me.txtSel.ContextMenu = Me.cmnuSel
        Me.txtSel.Location = New System.Drawing.Point(40, 24)
        Me.txtSel.MaxLength = 3
        Me.txtSel.Name = "txtSel"
        Me.txtSel.Size = New System.Drawing.Size(32, 20)
        Me.txtSel.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtSel, "Clic derecho para consultar selecciones")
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
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(8, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 16)
        Me.Label3.TabIndex = 69
        Me.Label3.Text = "Gpo"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label3, "Grupo")
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(40, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 16)
        Me.Label4.TabIndex = 70
        Me.Label4.Text = "Sel"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label4, "Selección")
        '
        'chkRepCom
        '
        Me.chkRepCom.Location = New System.Drawing.Point(8, 24)
        Me.chkRepCom.Name = "chkRepCom"
        Me.chkRepCom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRepCom.Size = New System.Drawing.Size(72, 16)
        Me.chkRepCom.TabIndex = 67
        Me.chkRepCom.Text = "Completo"
        Me.ToolTip1.SetToolTip(Me.chkRepCom, "Reporte en formato de solicitud de precios")
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(8, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 16)
        Me.Label5.TabIndex = 151
        Me.Label5.Text = "Reporte"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label5, "Tipo de reporte")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtNombre)
        Me.GroupBox2.Location = New System.Drawing.Point(672, 608)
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
        Me.PicLogo.Location = New System.Drawing.Point(16, 624)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(92, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 65
        Me.PicLogo.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdPrv)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(904, 570)
        Me.GroupBox1.TabIndex = 66
        Me.GroupBox1.TabStop = False
        '
        'grdPrv
        '
        Me.grdPrv.CaptionForeColor = System.Drawing.Color.White
        Me.grdPrv.DataMember = ""
        Me.grdPrv.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdPrv.Location = New System.Drawing.Point(8, 8)
        Me.grdPrv.Name = "grdPrv"
        Me.grdPrv.ReadOnly = True
        Me.grdPrv.Size = New System.Drawing.Size(888, 556)
        Me.grdPrv.TabIndex = 57
        Me.grdPrv.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdPrv
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.ClaveD, Me.RfcD, Me.NombreD, Me.ComercialD, Me.CuentaD, Me.DomD, Me.ColD, Me.CiudadD, Me.NomCiuD, Me.TelD, Me.FaxD, Me.EmailD, Me.FolioD, Me.CurpD, Me.GrupoD})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tblPrv"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'ClaveD
        '
        Me.ClaveD.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.ClaveD.Format = ""
        Me.ClaveD.FormatInfo = Nothing
        Me.ClaveD.HeaderText = "Clave"
        Me.ClaveD.MappingName = "aCve"
        Me.ClaveD.NullText = ""
        Me.ClaveD.ReadOnly = True
        Me.ClaveD.Width = 40
        '
        'RfcD
        '
        Me.RfcD.Format = ""
        Me.RfcD.FormatInfo = Nothing
        Me.RfcD.HeaderText = "         Rfc"
        Me.RfcD.MappingName = "aRfc"
        Me.RfcD.NullText = ""
        Me.RfcD.ReadOnly = True
        Me.RfcD.Width = 85
        '
        'NombreD
        '
        Me.NombreD.Format = ""
        Me.NombreD.FormatInfo = Nothing
        Me.NombreD.HeaderText = "             Nombre del proveedor"
        Me.NombreD.MappingName = "aNom"
        Me.NombreD.NullText = ""
        Me.NombreD.ReadOnly = True
        Me.NombreD.Width = 250
        '
        'ComercialD
        '
        Me.ComercialD.Format = ""
        Me.ComercialD.FormatInfo = Nothing
        Me.ComercialD.HeaderText = "             Nombre comercial"
        Me.ComercialD.MappingName = "aNomCom"
        Me.ComercialD.NullText = ""
        Me.ComercialD.ReadOnly = True
        Me.ComercialD.Width = 250
        '
        'CuentaD
        '
        Me.CuentaD.Format = ""
        Me.CuentaD.FormatInfo = Nothing
        Me.CuentaD.HeaderText = "    Cuenta contable"
        Me.CuentaD.MappingName = "aCta"
        Me.CuentaD.NullText = ""
        Me.CuentaD.ReadOnly = True
        Me.CuentaD.Width = 115
        '
        'DomD
        '
        Me.DomD.Format = ""
        Me.DomD.FormatInfo = Nothing
        Me.DomD.HeaderText = "                  Domicilio"
        Me.DomD.MappingName = "aDom"
        Me.DomD.NullText = ""
        Me.DomD.ReadOnly = True
        Me.DomD.Width = 250
        '
        'ColD
        '
        Me.ColD.Format = ""
        Me.ColD.FormatInfo = Nothing
        Me.ColD.HeaderText = "                   Colonia"
        Me.ColD.MappingName = "aCol"
        Me.ColD.NullText = ""
        Me.ColD.ReadOnly = True
        Me.ColD.Width = 250
        '
        'CiudadD
        '
        Me.CiudadD.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.CiudadD.Format = ""
        Me.CiudadD.FormatInfo = Nothing
        Me.CiudadD.HeaderText = "Ciudad"
        Me.CiudadD.MappingName = "aCiu"
        Me.CiudadD.NullText = ""
        Me.CiudadD.ReadOnly = True
        Me.CiudadD.Width = 45
        '
        'NomCiuD
        '
        Me.NomCiuD.Format = ""
        Me.NomCiuD.FormatInfo = Nothing
        Me.NomCiuD.HeaderText = "         Nombre"
        Me.NomCiuD.MappingName = "aNci"
        Me.NomCiuD.NullText = ""
        Me.NomCiuD.ReadOnly = True
        Me.NomCiuD.Width = 125
        '
        'TelD
        '
        Me.TelD.Format = ""
        Me.TelD.FormatInfo = Nothing
        Me.TelD.HeaderText = "   Telefono"
        Me.TelD.MappingName = "aTel"
        Me.TelD.NullText = ""
        Me.TelD.ReadOnly = True
        Me.TelD.Width = 75
        '
        'FaxD
        '
        Me.FaxD.Format = ""
        Me.FaxD.FormatInfo = Nothing
        Me.FaxD.HeaderText = "       Fax"
        Me.FaxD.MappingName = "aFax"
        Me.FaxD.NullText = ""
        Me.FaxD.ReadOnly = True
        Me.FaxD.Width = 75
        '
        'EmailD
        '
        Me.EmailD.Format = ""
        Me.EmailD.FormatInfo = Nothing
        Me.EmailD.HeaderText = "                Email"
        Me.EmailD.MappingName = "aEma"
        Me.EmailD.NullText = ""
        Me.EmailD.ReadOnly = True
        Me.EmailD.Width = 150
        '
        'FolioD
        '
        Me.FolioD.Format = ""
        Me.FolioD.FormatInfo = Nothing
        Me.FolioD.HeaderText = "      Folio"
        Me.FolioD.MappingName = "aFol"
        Me.FolioD.NullText = ""
        Me.FolioD.ReadOnly = True
        Me.FolioD.Width = 75
        '
        'CurpD
        '
        Me.CurpD.Format = ""
        Me.CurpD.FormatInfo = Nothing
        Me.CurpD.HeaderText = "      Curp"
        Me.CurpD.MappingName = "aCur"
        Me.CurpD.NullText = ""
        Me.CurpD.ReadOnly = True
        Me.CurpD.Width = 75
        '
        'GrupoD
        '
        Me.GrupoD.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.GrupoD.Format = ""
        Me.GrupoD.FormatInfo = Nothing
        Me.GrupoD.HeaderText = "Grupo"
        Me.GrupoD.MappingName = "aGpo"
        Me.GrupoD.NullText = ""
        Me.GrupoD.ReadOnly = True
        Me.GrupoD.Width = 40
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtGpo)
        Me.GroupBox3.Controls.Add(Me.txtSel)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Location = New System.Drawing.Point(584, 608)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(88, 48)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label5)
        Me.GroupBox7.Controls.Add(Me.chkRepCom)
        Me.GroupBox7.Location = New System.Drawing.Point(496, 608)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(88, 48)
        Me.GroupBox7.TabIndex = 2
        Me.GroupBox7.TabStop = False
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'frmDot_ConsultaProveedores
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(918, 668)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox7)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDot_ConsultaProveedores"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Diot  - Consultar Proveedores"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdPrv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
