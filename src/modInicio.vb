''' <summary>
''' Arranque del sistema: servidor, acceso del usuario, año de operación, menú y fin.
''' </summary>
Module modInicio
    Sub Main()
        Application.EnableVisualStyles()
        claseLicenciamiento.Leer_servidor()
        modstrBDSEG = "BDSeg"
        modstrCnnBDSEG = Cadena_Conexion(modstrBDSEG)
        modstrBDCxp = "BDCxp"
        modstrcnnBDCxp = Cadena_Conexion(modstrBDCxp)

        'Acceso del usuario (tres intentos)
        Dim frmAcceso As New frmDot_Acceso
        frmAcceso.ShowDialog()
        If modPassword <> "True" Then Exit Sub

        'Año de operación (por omisión, el actual)
        modAno = CStr(Today.Year)
        If Not Selecciona_Ano() Then Exit Sub
        Leer_Opciones()

        strTipo = "E"
        strActividad = "Entrada al sistema"
        Registra_seguridad()

        Application.Run(New frmDot_Menu)

        strTipo = "S"
        strActividad = "Salida del sistema"
        Registra_seguridad()
        Application.Run(New frmDot_Fin)
    End Sub

    Function Cadena_Conexion(ByVal strBase As String) As String
        Return "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & strBase
    End Function

    ''' <summary>
    ''' Pide el año de operación; fija las conexiones de BDCnt y BDDot del año y lee las tasas de IVA.
    ''' Si el diálogo se cierra sin un año aceptado, quedan el año y las bases que había.
    ''' </summary>
    Function Selecciona_Ano() As Boolean
        Dim strVigentes() As String = {modAno, modstrBDOPE, modstrBDCnt, modstrBDDOT, modstrCnnBDOpe}
        modstrCnnBDOpe = ""
        Dim frmAno As New frmDot_AnoOperacion
        frmAno.ShowDialog()
        'Un año cuya base no abrió deja su error en la caja del año
        If modstrCnnBDOpe = "" OrElse frmAno.ErrorProv.GetError(frmAno.cmbAno) <> "" Then
            modAno = strVigentes(0)
            modstrBDOPE = strVigentes(1)
            modstrBDCnt = strVigentes(2)
            modstrBDDOT = strVigentes(3)
            modstrCnnBDOpe = strVigentes(4)
            Return False
        End If
        Conexiones_Ano()
        Return True
    End Function

    Sub Conexiones_Ano()
        modstrcnnBDCnt = Cadena_Conexion(modstrBDCnt)
        modstrCnnBDDOT = Cadena_Conexion(modstrBDDOT)
        Leer_Iva()
    End Sub

    'Vector de opciones del usuario (SegOpciones)
    Sub Leer_Opciones()
        modOpciones = StrDup(100, "0")
        Dim cnnBDSEG As New SqlConnection(modstrCnnBDSEG)
        Dim cmdDatos As New SqlCommand("SELECT * FROM SegOpciones WHERE SegOpciones_ClaveUsuarioSistema = @Clave", cnnBDSEG)
        cmdDatos.Parameters.AddWithValue("@Clave", modClaveUsuarioAcceso.Trim & modSistema)
        Try
            cnnBDSEG.Open()
            Dim darTemp As SqlDataReader = cmdDatos.ExecuteReader
            If darTemp.Read AndAlso Not darTemp.IsDBNull(2) Then modOpciones = darTemp.GetString(2)
            darTemp.Close()
        Catch excErr As Exception
            MessageBox.Show(excErr.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            cnnBDSEG.Close()
        End Try
    End Sub

    'Tasas de IVA del renglón '0001' de CntPrm
    Private Sub Leer_Iva()
        Dim cnnBDCnt As New SqlConnection(modstrcnnBDCnt)
        Dim cmdCnt As New SqlCommand("SELECT * FROM CntPrm WHERE CntPrm_Cve = @Clave", cnnBDCnt)
        cmdCnt.Parameters.AddWithValue("@Clave", "0001")
        Try
            cnnBDCnt.Open()
            Dim darCnt As SqlDataReader = cmdCnt.ExecuteReader
            If darCnt.Read Then
                mIva0 = darCnt.GetDecimal(42)
                mIva1 = darCnt.GetDecimal(43)
                mIva2 = darCnt.GetDecimal(44)
                mIva3 = darCnt.GetDecimal(45)
            End If
            darCnt.Close()
        Catch excErr As Exception
            MessageBox.Show(excErr.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            cnnBDCnt.Close()
        End Try
    End Sub
End Module
