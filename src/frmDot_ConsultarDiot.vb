' Lists the Diot rows of one month from the vwDiot view, and lets the user filter them, pick one,
' print them or export them to a pipe-delimited text file. On load and on each month change,
' Exhibe_grid fills dasDot and davDot through the BDDot connection. Calcular_Diot then fills in
' each row's supplier type, operation, RFC, name, country and nationality from OpePrv, and
' Procesa_grid applies the name filter to that shared view and rebinds the grid. The print, export
' and pick actions all work on the same filtered davDot. Crear_ArchivoTxt writes one line per
' visible row into the folder that Validar_CarpetaDiot picks, and Exhibe_reporte opens that file
' in a text editor. The bLoad flag stops the control events from reloading the grid until Load has
' finished setting up.
Imports System.IO
Imports System.Math
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Data.SqlClient

Public Class frmDot_ConsultarDiot

Public Sub New()
	MyBase.New()

	'El Diseñador de Windows Forms requiere esta llamada.
	InitializeComponent()

	'Agregar cualquier inicialización después de la llamada a InitializeComponent()

End Sub

Private claExhibeLogo As New QuaneNix.claseExhibeLogo
''' <summary>
''' Each connection is opened and closed by the one method that owns it. cnnBDOpePrv stays open for
''' the whole Calcular_Diot loop so that each Leer_Prv call can reuse it.
''' </summary>
Private cnnBDOpe As New System.Data.SqlClient.SqlConnection
Private cnnBDDot As New System.Data.SqlClient.SqlConnection
   Private cnnBDDotFec As New System.Data.SqlClient.SqlConnection
   Private cnnBDOpeCdxIns As New System.Data.SqlClient.SqlConnection
Private cnnBDOpeCdx As New System.Data.SqlClient.SqlConnection
Private cnnBDOpeGpo As New System.Data.SqlClient.SqlConnection
Private cnnBDOpeSel As New System.Data.SqlClient.SqlConnection
Private cnnBDOpePrv As New System.Data.SqlClient.SqlConnection
Private dapPrv As New SqlDataAdapter
Private dasPrv As New DataSet
Private cmdPrv As New SqlCommand
Private strPrv As String
Private davPrv As New DataView
Private datPrv As New DataTable
Private darPrv As SqlDataReader
Private dapDot As New SqlDataAdapter
Private dasDot As New DataSet
Private cmdDot As New SqlCommand
Private strDot As String
Private davDot As New DataView
Private datDot As New DataTable
Private cmdFec As New SqlCommand
Private strFec As String
Private dapGpo As New SqlDataAdapter
Private cmdGpo As New SqlCommand
Private darGpo As SqlDataReader
Private dasGpo As New DataSet
Private strGpo As String
Private dapSel As New SqlDataAdapter
Private cmdSel As New SqlCommand
Private darSel As SqlDataReader
Private dasSel As New DataSet
Private strSel As String
   Private dapCdxIns As New SqlDataAdapter
   Private dasCdxIns As New DataSet
   Private cmdCdxIns As New SqlCommand
   Private strCdxIns As String
   Private davCdxIns As New DataView
   Private datCdxIns As New DataTable
Private dr1 As DataRow
Private dr2 As DataRow
Private bolExistePrv As Boolean
Private BolExisteBas As Boolean
Private bolExisteGpo As Boolean
Private bolExisteSel As Boolean
''' <summary>
''' intI is a field, and several loops share it as their counter. A method called from inside one of
''' those loops must not change it, or the loop would skip or repeat rows.
''' </summary>
Private intI, intJ As Integer
Private intReg As Integer
Private intMax As Integer
Private strGpoDes As String
Private strSelDes As String
Private strNomImg As String
Private strFilMes As String
Private strArch As String
Private strFiltro As String
   Private strFilNombre As String
Private strFilTip As String
Private strFilGpo As String
Private strFilSel As String
Private strMsg As String
Private strFec1, strFec2 As String
Private strExt As String
   Private modFiltros As String
   Private strFilFecha As String
   Private strFecha1 As String
   Private strFecha2 As String
   Private strCvePrv As String
   Private strNomPrv As String
   Private strRfc As String
   Private strTte As String
   Private strTop As String
   Private strTex As String
   Private strNex As String
   Private strPai As String
   Private strNac As String

   ''' <summary>
   ''' These hold one row's amounts while Crear_ArchivoTxt builds its text line. Each is overwritten
   ''' for every row, so no value carries over between rows.
   ''' </summary>
   Private decVa15 As Decimal
   Private decVa10 As Decimal
   Private decVa0 As Decimal
   Private decVaEx As Decimal
   Private decIvNa15 As Decimal
   Private decIvNa10 As Decimal
   Private decIvNa0 As Decimal
   Private decIvNaEx As Decimal
   Private decVaIm15 As Decimal
   Private decVaIm10 As Decimal
   Private decVaIm0 As Decimal
   Private decVaImEx As Decimal
   Private decIvNaIm15 As Decimal
   Private decIvNaIm10 As Decimal
   Private decIvNaIm0 As Decimal
   Private decIvNaImEx As Decimal
   Private decIvRe As Decimal
   Private decIvDvDc As Decimal

   Private datFecha1 As Date
Private datFecha2 As Date
''' <summary>
''' Stays True until Load has set the month and the date limits. Until then, the month and date
''' change events do nothing, so setting those controls at startup does not reload the grid.
''' </summary>
Private bLoad As Boolean = True

Private fs As IO.FileStream
Private br As IO.BinaryReader
''' <summary>
''' A folder name that Validar_CarpetaDiot appends to either a drive or a server share.
''' </summary>
Private strPathDiot As String = "\Diot"

   Private strFue As String
Private strDes As String
Private strPf As String
   Private strPath As String
Private strLinea As String
   Private strRep As String
Private proLoc As New Process()
''' <summary>
''' Together with strPf, this gives the folder from which Exhibe_reporte starts notepad.exe.
''' </summary>
Private strDirUti As String = "\Utilerias SIERRA\Utilerias de Base de Datos SQL"

''' <summary>
''' Load sets up the filters before clearing bLoad, then loads, completes and filters the rows in
''' that order. Calcular_Diot needs the rows that Exhibe_grid loaded, and it indexes the table by
''' view position, which holds only while no filter is set yet.
''' </summary>
Private Sub frmCom_ConsultaProveedores_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
	claExhibeLogo.clase_ExhibeLogo()
	PicLogo.Image = claExhibeLogo.clase_imgLogo

	' When the process reports AMD64, the utilities are looked up under the x86 Program Files
	' folder; otherwise they are looked up under the plain Program Files folder.
	strPf = System.Environment.GetEnvironmentVariable("processor_architecture")
	If strPf = "AMD64" Then
		strPf = System.Environment.GetEnvironmentVariable("programfiles(x86)")
	Else
		strPf = System.Environment.GetEnvironmentVariable("programfiles")
	End If
	' An empty key means nothing was picked. Only Asigna_campos sets a real key before the form
	' closes.
	modClaveDot = ""
	Inicializar_filtros()
	bLoad = False
       Exhibe_grid()
       Calcular_Diot()
	Procesa_grid()
	Tool_tips()
       modStrSort = ""
	strGpoDes = ""
	strSelDes = ""
	' When modStaRep is 1, the Insert button is disabled, so the form can only view, print and
	' export. Double-clicking a row still picks it.
	If modStaRep = 1 Then
		tbaPrincipal.Buttons(4).Enabled = False
       End If
	txtArch.Text = "Diot"

       ' The headers of columns 9 to 16 show the two rates held in mIva0 and mIva1. For example, a
       ' rate of 16 formatted with "##" gives "Actos 16% .".
       grdDot.TableStyles(0).GridColumnStyles(9).HeaderText = "Actos " + Format(mIva0, "##") + "% ."
       grdDot.TableStyles(0).GridColumnStyles(10).HeaderText = "Iva Na " + Format(mIva0, "##") + "% ."
       grdDot.TableStyles(0).GridColumnStyles(11).HeaderText = "Actos " + Format(mIva1, "##") + "% ."
       grdDot.TableStyles(0).GridColumnStyles(12).HeaderText = "Iva Na " + Format(mIva1, "##") + "% ."
       grdDot.TableStyles(0).GridColumnStyles(13).HeaderText = "Actos Imp " + Format(mIva0, "##") + "% ."
       grdDot.TableStyles(0).GridColumnStyles(14).HeaderText = "Iva Na Imp " + Format(mIva0, "##") + "% ."
       grdDot.TableStyles(0).GridColumnStyles(15).HeaderText = "Actos Imp " + Format(mIva1, "##") + "% ."
       grdDot.TableStyles(0).GridColumnStyles(16).HeaderText = "Iva Na Imp " + Format(mIva1, "##") + "% ."

       txtNombre.Focus()
   End Sub

''' <summary>
''' The action is chosen by the button's position in the toolbar. Adding or moving a button changes
''' which case runs.
''' </summary>
Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
	Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
		Case 2						'Exhibe todo
			Cursor.Current = Cursors.WaitCursor
			Inicializar_filtros()
			Procesa_grid()
			Cursor.Current = Cursors.Default
		' If there is no current row, Asigna_campos throws and the empty Catch keeps the form
		' open, with modClaveDot left empty.
		Case 4						'Insertar
			Try
				Asigna_campos()
				Me.Close()
			Catch ex As Exception
			End Try
		' The dates, the period text and the month are passed to the report form through
		' module-level variables. The report then reads the rows from modDataView.
		Case 6						'Imprime
			Cursor.Current = Cursors.WaitCursor
			strFec1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd").ToString
			strFec2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd").ToString
               modFiltros = "Del " + dtpFechaIni.Value.ToShortDateString + " al " + dtpFechaFin.Value.ToShortDateString
			modMes = CType(cmbMes.SelectedItem, String)
			mRep = 0
               modRep = 2
			Try
                   ' The report gets the live filtered view, so it prints only the rows the grid
                   ' shows.
                   modDataView = davDot
                   Dim frmImpRep As New frmDot_ImpReportes
                   frmImpRep.ShowDialog()
                   strTipo = "R"
                   strActividad = "Reporte: Proveedores " + strMsg
                   Registra_seguridad()
               Catch ex As Exception
                   MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
			End Try
			Cursor.Current = Cursors.Default
		' The file name is checked after the folder is resolved. An empty name only flags the text
		' box, and no file is written.
		Case 12		'Crear archivo txt
			Cursor.Current = Cursors.WaitCursor
               Validar_CarpetaDiot()
               If Len(txtArch.Text) = 0 Then
                   Beep()
                   ErrorProv.SetError(txtArch, "Debe indicar un nombre de archivo")
                   txtArch.Focus()
               Else
                   ErrorProv.SetError(txtArch, "")
                   Crear_ArchivoTxt()
               End If
			Cursor.Current = Cursors.Default
           ' Opens the file that the export step wrote, using the same folder and name rules.
           Case 14						'Exhibe archivo diot.txt
               Exhibe_reporte()
	End Select
End Sub

Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
	Procesa_grid()
End Sub

''' <summary>
''' When rows exist, a click or a move to another cell highlights the whole current row.
''' </summary>
Private Sub grddot_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDot.Click, grdDot.CurrentCellChanged
	If davDot.Count > 0 Then
           grdDot.Select(grdDot.CurrentRowIndex)
       End If
End Sub

''' <summary>
''' Double-clicking a row works like the Insert button. It stores the row's key and closes the form.
''' </summary>
Private Sub grddot_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDot.DoubleClick
	If davDot.Count > 0 Then
           Asigna_campos()
		Me.Close()
	End If
End Sub

   ''' <summary>
   ''' Re-runs the filter only after Load is done. Setting the date limits during Load would
   ''' otherwise rebuild the grid too early.
   ''' </summary>
   Private Sub dtpFechaIni_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
       If Not bLoad Then
           Procesa_grid()
       End If
   End Sub

   Private Sub dtpFechaFin_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
       If Not bLoad Then
           Procesa_grid()
       End If
   End Sub

''' <summary>
''' Shows the exported file in the editor and waits for it to close.
''' </summary>
Private Sub Exhibe_reporte()
       ' ChDir changes the working directory of the whole process, and both Dir and the editor
       ' resolve the bare file name against it. Validar_CarpetaDiot gives the folder that
       ' Crear_ArchivoTxt writes to (the server share for modCnx = 1) and creates it if missing.
       Validar_CarpetaDiot()
       ChDir(strPath)
       strRep = txtArch.Text.Trim() + ".txt"
       If Dir(strRep) = "" Then
           MessageBox.Show("No existe el reporte.." + strRep, "Comunicación remota", MessageBoxButtons.OK, MessageBoxIcon.Error)
       Else
           Try
               proLoc = New Process()
               proLoc.StartInfo.FileName = strPf + strDirUti + "\notepad.exe"
               proLoc.StartInfo.Arguments = strRep
               proLoc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
               proLoc.Start()
               ' WaitForExit blocks this form until the user closes the editor.
               proLoc.WaitForExit()
               proLoc.Close()
           Catch ex As Exception
               MessageBox.Show(ex.Message)
           End Try
       End If
   End Sub

''' <summary>
''' Fills each row's supplier columns from OpePrv, matched on the row's aPrv key. The progress bar
''' advances once per row.
''' </summary>
Private Sub Calcular_Diot()
       If davDot.Count > 0 Then
           intMax = davDot.Count
           Parametros_ProgressBar()
		cnnBDOpePrv.ConnectionString = modstrCnnBDOpe
		cnnBDOpePrv.Open()
		For intI = 0 To davDot.Count - 1
               PBar1.PerformStep()
			Try
                   ' Rows are taken from the table by position, while the loop bound is the view's
                   ' count. The two match only because no row filter is set yet at this point.
                   dr1 = dasDot.Tables("tabDot").Rows(intI)
				Try
					strCvePrv = dr1.Item("aPrv")
                       Leer_Prv()
                       ' Clearing the fields first means a type other than "04" or "05" leaves the
                       ' RFC, name, country and nationality columns empty.
                       dr1.Item("aNom") = ""
                       dr1.Item("aTte") = strTte
                       dr1.Item("aTop") = strTop
                       dr1.Item("aRfc") = ""
                       dr1.Item("aTex") = ""
                       dr1.Item("aNex") = ""
                       ' For type "04", the RFC and name go to aRfc and aNom. For type "05", they
                       ' go to aTex and aNex instead. A type "05" row therefore has an empty aNom
                       ' and never matches a typed name filter.
                       Select Case strTte
                           Case "04"
                               dr1("aRfc") = strRfc
                               dr1("aNom") = strNomPrv
                           Case "05"
                               dr1("aTex") = strRfc
                               dr1("aNex") = strNomPrv
                       End Select
                       dr1.Item("aPai") = ""
                       dr1("aNac") = ""
                       ' Only type "05" rows get a country and a nationality.
                       If strTte = "05" Then
                           dr1("aPai") = strPai
                           dr1("aNac") = strExt
                       End If
                   Catch ex As Exception
                   End Try
               Catch ex As Exception
                   MessageBox.Show(ex.Message.ToString)
               End Try
		Next
		cnnBDOpePrv.Close()
		cnnBDOpePrv.Dispose()
           PBar1.Visible = False
       End If
       lblNumReg.Text = davDot.Count.ToString
End Sub

   ''' <summary>
   ''' Writes one line per row of the filtered view. Each line has 7 text fields and then 13
   ''' amounts, and every field ends with "|". An existing file with the same name is deleted first.
   ''' </summary>
   Private Sub Crear_ArchivoTxt()
       If davDot.Count > 0 Then
           intMax = davDot.Count
           Parametros_ProgressBar()

           ' For example, the folder C:\Diot and the name "Diot" give C:\Diot\Diot.txt.
           strArch = strPath + "\" + txtArch.Text.Trim + ".txt"
           ' Kill fails when the file does not exist yet. The empty Catch lets the export go on in
           ' that case.
           Try
               Kill(strArch)
           Catch ex As Exception
           End Try
           ' Uses file number 1 from the VB file functions. FileClose(1) after the loop releases
           ' it.
           FileOpen(1, strArch, OpenMode.Output)
           For intI = 0 To davDot.Count - 1
               PBar1.PerformStep()
               strLinea = ""
               Try
                   dr1 = davDot(intI).Row
                   Try
                       strCvePrv = dr1.Item("aPrv")
                       strNomPrv = dr1.Item("aNom")
                       ' The text fields are written in this order: type, operation, RFC, foreign
                       ' tax number, foreign name, country and nationality.
                       strLinea = strLinea & dr1.Item("aTte") & "|"
                       strLinea = strLinea & dr1.Item("aTop") & "|"
                       strLinea = strLinea & dr1.Item("aRfc") & "|"
                       strLinea = strLinea & dr1.Item("aTex") & "|"
                       strLinea = strLinea & dr1.Item("aNex") & "|"
                       strLinea = strLinea & dr1.Item("aPai") & "|"
                       strLinea = strLinea & dr1.Item("aNac") & "|"
                       ' A missing or null amount throws on conversion and counts as 0, which
                       ' writes an empty field. The other amounts below use the same rule.
                       Try
                           decVa15 = dr1.Item("aVa15")
                       Catch ex As Exception
                           decVa15 = 0
                       End Try
                       ' Math.Round on a Decimal rounds a midpoint to the even neighbour. For
                       ' example, 1500.4 becomes 1500 and gives "1500|", 1234.5 becomes 1234, and
                       ' 0.3 becomes 0 and gives just "|".
                       decVa15 = Round(decVa15, 0)
                       If decVa15 = 0 Then
                           strLinea += "|"
                       Else
                           strLinea += decVa15.ToString + "|"
                       End If
                       Try
                           decIvNa15 = dr1.Item("aIvNa15")
                       Catch ex As Exception
                           decIvNa15 = 0
                       End Try
                       decIvNa15 = Round(decIvNa15, 0)
                       If decIvNa15 = 0 Then
                           strLinea += "|"
                       Else
                           strLinea += decIvNa15.ToString + "|"
                       End If
                       Try
                           decVa10 = dr1.Item("aVa10")
                       Catch ex As Exception
                           decVa10 = 0
                       End Try
                       decVa10 = Round(decVa10, 0)
                       If decVa10 = 0 Then
                           strLinea += "|"
                       Else
                           strLinea += decVa10.ToString + "|"
                       End If
                       Try
                           decIvNa10 = dr1.Item("aIvNa10")
                       Catch ex As Exception
                           decIvNa10 = 0
                       End Try
                       decIvNa10 = Round(decIvNa10, 0)
                       If decIvNa10 = 0 Then
                           strLinea += "|"
                       Else
                           strLinea += decIvNa10.ToString + "|"
                       End If
                       Try
                           decVaIm15 = dr1.Item("aVaIm15")
                       Catch ex As Exception
                           decVaIm15 = 0
                       End Try
                       decVaIm15 = Round(decVaIm15, 0)
                       If decVaIm15 = 0 Then
                           strLinea += "|"
                       Else
                           strLinea += decVaIm15.ToString + "|"
                       End If
                       Try
                           decIvNaIm15 = dr1.Item("aIvNaIm15")
                       Catch ex As Exception
                           decIvNaIm15 = 0
                       End Try
                       decIvNaIm15 = Round(decIvNaIm15, 0)
                       If decIvNaIm15 = 0 Then
                           strLinea += "|"
                       Else
                           strLinea += decIvNaIm15.ToString + "|"
                       End If
                       Try
                           decVaIm10 = dr1.Item("aVaIm10")
                       Catch ex As Exception
                           decVaIm10 = 0
                       End Try
                       decVaIm10 = Round(decVaIm10, 0)
                       If decVaIm10 = 0 Then
                           strLinea += "|"
                       Else
                           strLinea += decVaIm10.ToString + "|"
                       End If
                       Try
                           decIvNaIm10 = dr1.Item("aIvNaIm10")
                       Catch ex As Exception
                           decIvNaIm10 = 0
                       End Try
                       decIvNaIm10 = Round(decIvNaIm10, 0)
                       If decIvNaIm10 = 0 Then
                           strLinea += "|"
                       Else
                           strLinea += decIvNaIm10.ToString + "|"
                       End If
                       Try
                           decVaImEx = dr1.Item("aVaImEx")
                       Catch ex As Exception
                           decVaImEx = 0
                       End Try
                       decVaImEx = Round(decVaImEx, 0)
                       If decVaImEx = 0 Then
                           strLinea += "|"
                       Else
                           strLinea += decVaImEx.ToString + "|"
                       End If
                       Try
                           decVa0 = dr1.Item("aVa0")
                       Catch ex As Exception
                           decVa0 = 0
                       End Try
                       decVa0 = Round(decVa0, 0)
                       If decVa0 = 0 Then
                           strLinea += "|"
                       Else
                           strLinea += decVa0.ToString + "|"
                       End If
                       Try
                           decVaEx = dr1.Item("aVaEx")
                       Catch ex As Exception
                           decVaEx = 0
                       End Try
                       decVaEx = Round(decVaEx, 0)
                       If decVaEx = 0 Then
                           strLinea += "|"
                       Else
                           strLinea += decVaEx.ToString + "|"
                       End If
                       Try
                           decIvRe = dr1.Item("aIvaRet")
                       Catch ex As Exception
                           decIvRe = 0
                       End Try
                       decIvRe = Round(decIvRe, 0)
                       If decIvRe = 0 Then
                           strLinea += "|"
                       Else
                           strLinea += decIvRe.ToString + "|"
                       End If
                       Try
                           decIvDvDc = dr1.Item("aIvDvDc")
                       Catch ex As Exception
                           decIvDvDc = 0
                       End Try
                       decIvDvDc = Round(decIvDvDc, 0)
                       If decIvDvDc = 0 Then
                           strLinea += "|"
                       Else
                           strLinea += decIvDvDc.ToString + "|"
                       End If

                       strLinea = strLinea
                       Try
                           Print(1, strLinea)
                       Catch ex As Exception
                           MessageBox.Show(ex.Message.ToString)
                       End Try
                       ' PrintLine(1) with no arguments ends the line that Print started, so each
                       ' row takes exactly one text line.
                       PrintLine(1)
                   Catch ex As Exception
                   End Try
               Catch ex As Exception
                   MessageBox.Show(ex.Message.ToString)
               End Try
           Next
           FileClose(1)
           PBar1.Visible = False
           MessageBox.Show("Archivo creado en: " + Chr(13) + strArch, "Archivo Diot creado...", MessageBoxButtons.OK, MessageBoxIcon.Information)
       End If
       lblNumReg.Text = davDot.Count.ToString
   End Sub

''' <summary>
''' Looks up one supplier by strCvePrv on the connection that Calcular_Diot opened. It reads columns
''' by position (1 RFC, 2 name, 14 type, 15 operation, 26 country, 27 nationality) into shared
''' fields.
''' </summary>
Private Sub Leer_Prv()
	Try
		bolExistePrv = False
		' A key missing from OpePrv leaves the row with no type or operation, not the previous
		' supplier's; the other values are only used for types "04" and "05".
		strTte = ""
		strTop = ""
		strPrv = "SELECT * FROM OpePrv WHERE OpePrv_Cve = @Cve"
		cmdPrv = New SqlCommand(strPrv, cnnBDOpePrv)
		' A blank key is sent as NULL. Compared with "=", NULL matches no row, so the supplier
		' fields keep their reset values.
		If strCvePrv.Trim = "" Then
			cmdPrv.Parameters.AddWithValue("@Cve", DBNull.Value)
		Else
			cmdPrv.Parameters.AddWithValue("@Cve", strCvePrv.Trim)
		End If
		dapPrv.SelectCommand = New SqlCommand(strPrv, cnnBDOpePrv)
		darPrv = cmdPrv.ExecuteReader()
		If darPrv.HasRows Then
			If darPrv.Read Then
                   Try
                       ' A null column makes GetString throw, and that field is then set to an
                       ' empty string. The same happens for each column read below.
                       strRfc = darPrv.GetString(1).Trim
                   Catch ex As Exception
                       strRfc = ""
                   End Try
                   Try
                       strNomPrv = darPrv.GetString(2).Trim
                   Catch ex As Exception
                       strNomPrv = ""
                   End Try
                   Try
                       strTte = darPrv.GetString(14).Trim
                   Catch ex As Exception
                       strTte = ""
                   End Try
                   Try
                       strTop = darPrv.GetString(15).Trim
                   Catch ex As Exception
                       strTop = ""
                   End Try
                   Try
                       strPai = darPrv.GetString(26).Trim
                   Catch ex As Exception
                       strPai = ""
                   End Try
                   Try
                       strExt = darPrv.GetString(27).Trim
                   Catch ex As Exception
                       strExt = ""
                   End Try

                   bolExistePrv = True
			End If
		End If
	Catch ex As Exception
		MessageBox.Show(ex.Message.ToString)
	Finally
		cmdPrv.Dispose()
		dapPrv.Dispose()
		' The reader has to be closed before the next Leer_Prv call runs a command on the same
		' connection.
		If darPrv IsNot Nothing Then darPrv.Close()
	End Try
End Sub

''' <summary>
''' Reapplies the filter with the grid detached, then rebinds the grid. The grid is enabled and its
''' first row selected only when rows remain.
''' </summary>
Private Sub Procesa_grid()
	' Unselects the rows while they exist: the grid keeps their numbers when its view shrinks.
	For intI = 0 To davDot.Count - 1
		grdDot.UnSelect(intI)
	Next
	grdDot.DataSource = Nothing
	Ejecuta_Proceso()
	grdDot.DataSource = davDot
	grdDot.Enabled = davDot.Count > 0
	If davDot.Count > 0 Then
           grdDot.Select(0)
       End If
   End Sub

''' <summary>
''' Builds the row filter for davDot from the name box and the month list, and copies the filter
''' into modStrFiltro.
''' </summary>
Private Sub Ejecuta_Proceso()
       ' The "*" is appended before quoting, so the name part is never the unquoted NULL that
       ' PreparaStr returns for a blank value.
       strFilNombre = "(aNom LIKE " + PreparaStr(EscapaLike(txtNombre.Text) & "*") + ")"
       strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
       strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
       strFilFecha = "(aFec >= " + PreparaStr(dtpFechaIni.Value.ToShortDateString) + " AND " + _
                       "aFec <= " + PreparaStr(dtpFechaFin.Value.ToShortDateString) + ")"
       strFilMes = "(aMes = " + PreparaStr((cmbMes.SelectedIndex + 1).ToString) + ")"
       strFiltro = ""
       If txtNombre.Text <> "" Then
           strFiltro = strFilNombre
       End If
       ' With no name, the filter stays empty and every row loaded for the month is shown. With a
       ' name, the result is, for example, "(aNom LIKE 'Ab*') AND (aMes = '3')" for March.
       If strFiltro = "" Then
           strFilMes = strFilMes
       Else
           strFiltro = strFiltro & " AND " + strFilMes
       End If
       davDot.RowFilter = strFiltro
       modStrFiltro = strFiltro
   End Sub

''' <summary>
''' Locks the grid and the reset and Insert buttons.
''' </summary>
Private Sub Inactivar_campos()
	grdDot.Enabled = False
       tbaPrincipal.Buttons(2).Enabled = False
	tbaPrincipal.Buttons(4).Enabled = False
End Sub

Private Sub Asigna_campos()
       ' Reads the key from the filtered view at the grid's current position. The view and the
       ' grid share that index because the grid is bound to davDot.
       modClaveDot = davDot.Item(grdDot.CurrentRowIndex)("aCve").ToString.Trim
End Sub

Private Sub Tool_tips()
	ToolTip1.SetToolTip(grdDot, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
End Sub

''' <summary>
''' Loads the selected month of the modAno year from vwDiot into a new dataset, and points davDot at
''' that table's default view. This replaces any earlier view and its filter.
''' </summary>
Private Sub Exhibe_grid()
	Try
		cnnBDDot.ConnectionString = modstrCnnBDDOT
           cnnBDDot.Open()
           strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
           strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
           strFilFecha = "(aFec >= " + PreparaStr(dtpFechaIni.Value.ToShortDateString) + " AND " + _
                           "aFec <= " + PreparaStr(dtpFechaFin.Value.ToShortDateString) + ")"
           strDot = "SELECT * FROM vwDiot WHERE aMes = @Mes AND aAno = @Ano"
           dapDot.SelectCommand = New SqlCommand(strDot, cnnBDDot)
           ' The list holds January to December in order, so index 3 is sent as "4". BDDot keeps
           ' every year, so the month is taken from the year of operation.
           dapDot.SelectCommand.Parameters.AddWithValue("@Mes", (cmbMes.SelectedIndex + 1).ToString)
           dapDot.SelectCommand.Parameters.AddWithValue("@Ano", modAno)
		dasDot = New DataSet
		' The table is always named "tabDot", and Calcular_Diot looks it up by that name.
		dapDot.Fill(dasDot, "tabDot")
		datDot = dasDot.Tables("tabDot")
		If Not dasDot Is Nothing Then
			davDot = New DataView
			davDot = dasDot.Tables("tabDot").DefaultView
			' AllowNew is off, so the grid shows no blank row for adding records.
			davDot.AllowNew = False
               grdDot.DataSource = davDot
			If davDot.Count > 0 Then
                   grdDot.Select(0)
               End If
		End If
	Catch ex As Exception
		MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
	Finally
		' The connection is closed as soon as the rows are filled. Later edits in Calcular_Diot
		' change only the in-memory table.
		dapDot.Dispose()
		dasDot.Dispose()
		cnnBDDot.Close()
		cnnBDDot.Dispose()
	End Try
End Sub

   ''' <summary>
   ''' Loads every row of vwIns into davCdxIns. Cargar_Imagenes and Ejecuta_Filtro both read that
   ''' view, so this must run before them.
   ''' </summary>
   Private Sub Leer_CdxIns()
       Try
           cnnBDOpeCdxIns.ConnectionString = modstrCnnBDOpe
           cnnBDOpeCdxIns.Open()
           strCdxIns = "SELECT * FROM vwIns "
           dapCdxIns.SelectCommand = New SqlCommand(strCdxIns, cnnBDOpeCdxIns)
           dasCdxIns = New DataSet
           dapCdxIns.Fill(dasCdxIns, "tblCdxIns")
           datCdxIns = dasCdxIns.Tables("tblCdxIns")
           If Not dasCdxIns Is Nothing Then
               davCdxIns = New DataView
               davCdxIns = dasCdxIns.Tables("tblCdxIns").DefaultView
           End If
       Catch ex As Exception
           MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
       Finally
           dapCdxIns.Dispose()
           dasCdxIns.Dispose()
           cnnBDOpeCdxIns.Close()
           cnnBDOpeCdxIns.Dispose()
       End Try
   End Sub

   ''' <summary>
   ''' Runs through the vwIns rows by position and loads each row's image. It sets dr1 before each
   ''' Cargar_Imagen call, so that method writes into the correct row.
   ''' </summary>
   Private Sub Cargar_Imagenes()
       cnnBDOpeCdx.ConnectionString = modstrCnnBDOpe
       cnnBDOpeCdx.Open()
       For intI = 0 To davCdxIns.Count - 1
           Try
               dr1 = dasCdxIns.Tables("tblCdxIns").Rows(intI)
               strNomImg = dr1.Item("aImg")
               Cargar_Imagen()
           Catch ex As Exception
           End Try
       Next
       cnnBDOpeCdx.Close()
       cnnBDOpeCdx.Dispose()
   End Sub

   ''' <summary>
   ''' Copies the image named in strNomImg into the aJpg column of dr1. When that file is not found,
   ''' a default picture is stored instead.
   ''' </summary>
   Private Sub Cargar_Imagen()
       Try
           If File.Exists("C:\SierraDocs\BitMaps\Insumos\" + strNomImg) Then
               fs = New FileStream("C:\SierraDocs\BitMaps\Insumos\" + strNomImg, FileMode.Open)
           Else
               fs = New FileStream("C:\SierraDocs\Imag\sierra1x.png", FileMode.Open)
           End If
           br = New BinaryReader(fs)
           Dim bytImagen As Byte()
           ReDim bytImagen(fs.Length)
           bytImagen = br.ReadBytes(Convert.ToInt32(fs.Length))
           dr1("aJpg") = bytImagen
       Catch ex As Exception
       Finally
           br.Close()
           fs.Close()
       End Try
   End Sub

''' <summary>
''' Applies a name-prefix filter to the vwIns view. The filter is empty when no name is typed.
''' </summary>
Private Sub Ejecuta_Filtro()
       strFilNombre = "(aNom LIKE " + PreparaStr(txtNombre.Text & "*") + ")"

       strFiltro = ""
       If txtNombre.Text <> "" Then
           strFiltro = strFilNombre
       End If
	davCdxIns.RowFilter = strFiltro
       modStrFiltro = strFiltro
   End Sub

''' <summary>
''' Clears the name and selects the previous month, except in January, which keeps January selected.
''' For example, a date in March gives index 1, which is February. Then it resets the date limits.
''' </summary>
Private Sub Inicializar_filtros()
       txtNombre.Text = ""
       If Today.Month = 1 Then
           cmbMes.SelectedIndex = Today.Month - 1
       Else
           cmbMes.SelectedIndex = Today.Month - 2
       End If
       Limite_Fechas()
   End Sub

''' <summary>
''' Quotes a value for a row filter. A blank value gives the unquoted word NULL. Otherwise, single
''' quotes are doubled and the trimmed value is wrapped in quotes, so O'Neil becomes 'O''Neil'.
''' </summary>
Private Function PreparaStr(ByVal strValor As String) As String
	If strValor.Trim = "" Then
		Return "NULL"
	Else
		strValor = Replace(strValor, "'", "''")
		Return "'" & strValor.Trim & "'"
	End If
   End Function

   ''' <summary>
   ''' Limits both date pickers to the range between the earliest and latest DotDoc dates, and sets
   ''' them to those two ends.
   ''' </summary>
   Private Sub Limite_Fechas()
       Try
           cnnBDDotFec.ConnectionString = modstrCnnBDDOT
           cnnBDDotFec.Open()
           strFec = "SELECT MIN(DotDoc_Fec) FROM DotDoc"
           cmdFec = New SqlCommand(strFec, cnnBDDotFec)
           Try
               ' An empty table gives a null MIN, which fails to convert to a Date and falls back
               ' to today. The MAX query below follows the same rule.
               datFecha1 = cmdFec.ExecuteScalar()
           Catch ex As Exception
               datFecha1 = Today
           End Try
           strFec = "SELECT MAX(DotDoc_Fec) FROM DotDoc"
           cmdFec = New SqlCommand(strFec, cnnBDDotFec)
           Try
               datFecha2 = cmdFec.ExecuteScalar()
           Catch ex As Exception
               datFecha2 = Today
           End Try
           dtpFechaIni.MinDate = datFecha1
           dtpFechaIni.MaxDate = datFecha2
           dtpFechaFin.MinDate = datFecha1
           dtpFechaFin.MaxDate = datFecha2
           ' Setting the text fires ValueChanged. Once bLoad is False, that re-runs the grid
           ' filter.
           dtpFechaIni.Text = datFecha1.ToShortDateString
           dtpFechaFin.Text = datFecha2.ToShortDateString
       Catch ex As Exception
       Finally
           cnnBDDotFec.Close()
           cnnBDDotFec.Dispose()
       End Try
   End Sub

   Private Sub cmbMes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMes.SelectedIndexChanged
       If Not bLoad Then
           ' The month's new view replaces this one, so its rows are unselected first (see Procesa_grid).
           For intI = 0 To davDot.Count - 1
               grdDot.UnSelect(intI)
           Next
           Exhibe_grid()
           Calcular_Diot()
           Procesa_grid()
       End If
   End Sub

''' <summary>
''' Callers set intMax to the row count first. Each PerformStep then moves the bar one row, and the
''' bar fills when the last row is done.
''' </summary>
Private Sub Parametros_ProgressBar()
	PBar1.Visible = True
	PBar1.Minimum = 0
	PBar1.Maximum = intMax
	PBar1.Value = 0
	PBar1.Step = 1
End Sub

   ''' <summary>
   ''' Sets strPath to the folder that the export and the viewer use, and creates it when it is
   ''' missing.
   ''' </summary>
   Private Sub Validar_CarpetaDiot()
       ' Takes the drive letter and colon of the current directory. For example, C:\App gives
       ' C:\Diot.
       strPath = Mid(CurDir(), 1, 2) & strPathDiot
       If Not Directory.Exists(strPath) Then
           Try
               Directory.CreateDirectory(strPath)
           Catch ex As Exception
           End Try
       End If
       ' Connection modes 0 and 2 keep the local folder. Mode 1 switches to the Diot folder on the
       ' SQL server's c share, after the local folder has already been created.
       Select Case modCnx
           Case 0
               Return
           Case 2
               Return
           Case 1
               strPath = "\\" + modNomSvrSql + "\c" + strPathDiot
               If Not Directory.Exists(strPath) Then
                   Try
                       Directory.CreateDirectory(strPath)
                   Catch ex As Exception
                   End Try
               End If
       End Select
   End Sub

End Class
