Imports System.Data.SqlClient

Public Class frmDot_AnoOperacion
    ''' <summary>
    ''' Opened only inside PruebaConexion_BDOpe to test the selected database, and closed and
    ''' disposed in that method's Finally block after each attempt.
    ''' </summary>
    Dim cnnBDOpe As New SqlConnection
    Dim claExhibeLogo As New claseExhibeLogo
    Dim intI As Integer
    Dim intAno As Integer
    Dim MsgErr(10) As String
    Dim strTemporal As String
    Dim bolError As Boolean
    Dim strBDOpe, strDir As String

    ''' <summary>
    ''' Carga_anos runs before the year is assigned, so the combo already holds 2000–2099 when
    ''' modAno is written into its text.
    ''' </summary>
    Private Sub frmCom_AnoOperacion_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '*** Exhibe Logo ***
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        '*** Fin de Exhibe Logo ***

        '10 Carga los anos en el combo box
        Carga_anos()

        '11 Carga los mensajes de error
        Msg_Error()

        '1 Asigna el año proveniente de Sel_Modulo
        lblAno.Text = modAno
        cmbAno.Text = modAno

        '2 Asigna el nombre de la BD
        lblBDOpe.Text = modstrBDOPE
        btnAceptar.Focus()
    End Sub

    Private Sub cmbAno_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAno.SelectedIndexChanged
        '3 Selección de BD existentes
        lblAno.Text = cmbAno.Text
        modAno = lblAno.Text
        ' Names are derived from the license key and year: key ABC with year 2015 gives
        ' BDOpe_ABC_2015 and BDCnt_ABC_2015, while the Dot name carries no year.
        modstrBDOPE = "BDOpe_" & modClaveLicencia & "_" & modAno
        modstrBDCnt = "BDCnt_" & modClaveLicencia & "_" & modAno
        modstrBDDOT = "BDDot_" & modClaveLicencia
        lblBDOpe.Text = modstrBDOPE
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        '3 Valida campos capturados
        If ValidaCampos() = False Then
            Exit Sub
        End If

        '4 Si todos los datos son válidos verifica que exista la BD seleccionada
        modAno = cmbAno.Text
        ' Rebuilt from the combo text because a typed year may not raise SelectedIndexChanged, so
        ' the name set there cannot be relied on.
        modstrBDOPE = "BDOpe_" & modClaveLicencia & "_" & modAno
        modstrCnnBDOpe = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDOPE & ";POOLING=FALSE"
        ' An empty result means the catalog opened; the form closes and leaves modAno and
        ' modstrBDOPE set for the caller, otherwise the combo is flagged with message 6.
        If PruebaConexion_BDOpe() = "" Then
            Me.Close()
            Exit Sub
        End If

        Beep()
        ErrorProv.SetError(cmbAno, MsgErr(6))
        cmbAno.Focus()
    End Sub

    ''' <summary>
    ''' Opens and then closes the connection, so it only tests that the catalog in modstrCnnBDOpe
    ''' can be reached. It returns an empty string on success or if the connection is already open,
    ''' and the exception message on failure. The optional parameters are not read.
    ''' </summary>
    Public Function PruebaConexion_BDOpe(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String

        If cnnBDOpe.State <> ConnectionState.Open Then

            Try

                cnnBDOpe.ConnectionString = modstrCnnBDOpe

                cnnBDOpe.Open()

                Return ""

            Catch ex As Exception

                MessageBox.Show("No puede abrir la Base de Datos " & Chr(13) & cnnBDOpe.Database, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Error)

                Return ex.Message

            Finally
                cnnBDOpe.Close()
                cnnBDOpe.Dispose()
            End Try

        End If

        Return ""

    End Function

    Private Sub Carga_anos()
        '1 Carga anos
        intI = 0
        intAno = 2000
        ' Adds 100 entries, 2000 through 2099, the same range that ValidaCampos accepts.
        For intI = 0 To -1 + 100
            cmbAno.Items.Add(CStr(intAno))
            intAno = intAno + 1
        Next
    End Sub

    Private Function ValidaCampos() As Boolean
        '1 Valida selección del combo box

        '*** Valida que el Año fiscal
        If cmbAno.Text = "" Then
            Beep()
            ErrorProv.SetError(cmbAno, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(cmbAno, "")
        End If

        ' Compares text, not numbers; four-digit years order the same either way, so 2015 passes
        ' and 1999 fails.
        If cmbAno.Text < "2000" Or cmbAno.Text > "2099" Then
            Beep()
            ErrorProv.SetError(cmbAno, MsgErr(5))
            Return False
        Else
            ErrorProv.SetError(cmbAno, "")
        End If
        '*** Fin de Valida que el Año fiscal

        Return True

    End Function

    ''' <summary>
    ''' ValidaCampos and btnAceptar_Click use these by index: 0 for an empty field, 5 for an
    ''' out-of-range year, 6 for a missing database.
    ''' </summary>
    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Año inválido"
        MsgErr(6) = "No existe la base de datos"
    End Sub

End Class
