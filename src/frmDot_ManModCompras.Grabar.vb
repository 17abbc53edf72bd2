Imports System
Imports System.Data.SqlClient
Imports System.Management
Imports dllActualizaBDOpe.Actualiza
Imports dllActualizaBDDiot.ActualizaBDDiot
Imports dllActualizaSsKey.Actualiza_key
Imports dllActualizaSsDat.Actualiza_datos
Imports dllInstServSierra.cServSierraSQL

Partial Public Class frmDot_ManModCompras
    Inherits System.Windows.Forms.Form

    '------------------ Declaración de variables para el acceso a datos
    Dim cnnBDDot As New SqlClient.SqlConnection
    Dim dapDot As New SqlClient.SqlDataAdapter
    Dim cnnBDDotDoc As New SqlClient.SqlConnection
    Dim dapDoc As New SqlClient.SqlDataAdapter
    Dim cmdDoc As New SqlClient.SqlCommand
    Dim darDoc As SqlClient.SqlDataReader
    Dim cnnBDDotPag As New SqlClient.SqlConnection
    Dim dapPag As New SqlClient.SqlDataAdapter
    Dim cmdPag As New SqlClient.SqlCommand
    Dim dasPag As New DataSet
    Dim datPag As New DataTable
    Dim davPag As New DataView
    Dim cnnBDOpe As New SqlClient.SqlConnection
    Dim dapProv As New SqlClient.SqlDataAdapter
    Dim cmdProv As New SqlClient.SqlCommand
    Dim darProv As SqlClient.SqlDataReader
    Dim cmdDatos As New SqlClient.SqlCommand
    '------------------ Otras declaraciones
    Dim strDot As String        'Cadena de qryDot
    Dim strDatos As String      'Cadena para la BDOperador
    Dim strDoc As String        'Cadena de DotDoc (documento)
    Dim strPag As String        'Cadena de DotDoc (pagos)
    Dim strProv As String       'Cadena de OpePrv
    Dim strErp As String        'Origen del documento (DOT, COM, CXP)
    Dim Respuesta As DialogResult
    Dim bolExistePag As Boolean
    Dim bolBanEx As Boolean     'Conserva los montos a tasa 0% y exentos al recalcular
    Dim decTot As Decimal       'Monto de la operación
    Dim decTotTot As Decimal    'Total calculado
    Dim strClave As String
    Dim strNomSvr As String
    Dim strTip As String
    Dim bolExisteDoc As Boolean
    Dim decVa15 As Decimal      'Valor de aplicación del 15% IVA o TASA
    Dim decVa10 As Decimal      'Valor de aplicación del 10% o TASA
    Dim decVa0 As Decimal       'Valor de aplicación a tasa 0%
    Dim decVaEx As Decimal      'Valor de aplicacion exento de IVA
    Dim decIva15 As Decimal     'Monto del IVA del 15%
    Dim decIva10 As Decimal     'Monto del IVA del 10%
    Dim decIva0 As Decimal      'Monto de IVA a tasa 0%
    Dim decIvaEx As Decimal     'Monto del IVA exento
    Dim decIvaNa15 As Decimal   'Monto del IVA No acreditable del 15%
    Dim decIvaNa10 As Decimal   'Monto del IVA No Acreditable del 10%
    Dim decIvaNa0 As Decimal    'Monto del IVA No Acreditable del 0%
    Dim decIvaNaEx As Decimal   'Monto del IVA No Acreditable exento
    Dim decIvaDevDsc As Decimal     'Monto del IVA en devoluciones o descuentos
    Dim decVaTot As Decimal     'Total del valor de aplicación de IVA  
    Dim decIvaTot As Decimal    'Total del IVA
    Dim decIvaNaTot As Decimal  'Total del IVA No Acreditable
    Dim decDed As Decimal       'Monto Total de deducción
    Dim decIvaRet As Decimal    'Total del IVA Retenido
    Dim decOtrRet As Decimal    'Total de otras retenciones
    Dim decVaIm15 As Decimal    'Valor de aplicación del 15% IVA o TASA Importación
    Dim decVaIm10 As Decimal    'Valor de aplicación del 10% o TASA Importación
    Dim decVaIm0 As Decimal     'Valor de aplicación a tasa 0% Importación
    Dim decVaImEx As Decimal    'Valor de aplicacion exento de IVA Importación
    Dim decIvaIm15 As Decimal   'Monto del IVA del 15% Importación
    Dim decIvaIm10 As Decimal   'Monto del IVA del 10% Importación
    Dim decIvaIm0 As Decimal    'Monto de IVA a tasa 0% Importación
    Dim decIvaImEx As Decimal   'Monto del IVA exento Importación
    Dim decIvaNaIm15 As Decimal   'Monto del IVA No acreditable del 15% Importación
    Dim decIvaNaIm10 As Decimal   'Monto del IVA No Acreditable del 10% Importación
    Dim decIvaNaIm0 As Decimal    'Monto del IVA No Acreditable del 0% Importación
    Dim decIvaNaImEx As Decimal   'Monto del IVA No Acreditable exento Importación
    Dim decVaImTot As Decimal     'Total del valor de aplicación de IVA  Importación
    Dim decIvaImTot As Decimal    'Total del IVA  Importación
    Dim decIvaNaImTot As Decimal    'Total del IVA No Acreditable  Importación
    Dim strFechaG As String     'Fecha en formato para grabar

    '------------------ Definición de variables Generales
    Dim strCvePol As String
    Dim claLic As claseLicenciamiento
    Dim claExhibeLogo As New claseExhibeLogo
    Private Sub Define_conexion()

        claLic.Leer_servidor()

        modstrBDSEG = "BDSeg" 'Nombre Física de la BD de Seguridad
        modstrCnnBDSEG = "Data Source=" & modSvrSql & _
                         ";User ID=sa;Password=" & modPswSql & _
                         ";Initial Catalog=" & modstrBDSEG
        'Variables de conexión a la BDOperador
        modstrBDOPE = "BDOpe" 'Nombre Física de la BD de Operador
        modstrCnnBDOpe = "Data Source=" & modSvrSql & _
                         ";User ID=sa;Password=" & modPswSql & _
                         ";Initial Catalog=" & modstrBDOPE
        'Variables de conexión a la BDDot
        modstrBDDOT = "BDDot" 'Nombre Física de la BD Dot
        modstrCnnBDDOT = "Data Source=" & modSvrSql & _
                         ";User ID=sa;Password=" & modPswSql & _
                         ";Initial Catalog=" & modstrBDDOT

        Asigna_modCnx()

        sbaPrincipal.Panels(4).Text = strNomSvr
        sbaPrincipal.Panels(5).Text = modSvrSql
    End Sub

    Private Sub Proceso_Grabar()

        strTip = "0"
        strClave = strTip + txtPrv.Text.Trim() + txtFac.Text.Trim()
        strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString()
        Try
            If bolExisteDoc = True Then
                strDot = "UPDATE DotDoc SET " & _
                    "DotDoc_Prv = " & PreparaStr(txtPrv.Text.Trim()) & " " & _
                    ",DotDoc_Doc = " & PreparaStr(txtFac.Text.Trim()) & " " & _
                    ",DotDoc_Fec = " & PreparaStr(strFechaG) & " " & _
                    ",DotDoc_Ded = " & PreparaStr(decDed) & " " & _
                    ",DotDoc_Va15 = " & PreparaStr(decVa15) & " " & _
                    ",DotDoc_Iva15 = " & PreparaStr(decIva15) & " " & _
                    ",DotDoc_IvaNa15 = " & PreparaStr(decIvaNa15) & " " & _
                    ",DotDoc_Va10 = " & PreparaStr(decVa10) & " " & _
                    ",DotDoc_Iva10 = " & PreparaStr(decIva10) & " " & _
                    ",DotDoc_IvaNa10 = " & PreparaStr(decIvaNa10) & " " & _
                    ",DotDoc_Va0 = " & PreparaStr(decVa0) & " " & _
                    ",DotDoc_Iva0 = " & PreparaStr(decIva0) & " " & _
                    ",DotDoc_IvaNa0 = " & PreparaStr(decIvaNa0) & " " & _
                    ",DotDoc_VaEx = " & PreparaStr(decVaEx) & " " & _
                    ",DotDoc_IvaEx = " & PreparaStr(decIvaEx) & " " & _
                    ",DotDoc_IvaNaEx = " & PreparaStr(decIvaNaEx) & " " & _
                    ",DotDoc_VaTot = " & PreparaStr(decVaTot) & " " & _
                    ",DotDoc_IvaTot = " & PreparaStr(decIvaTot) & " " & _
                    ",DotDoc_IvaNaTot = " & PreparaStr(decIvaNaTot) & " " & _
                    ",DotDoc_IvaRet = " & PreparaStr(decIvaRet) & " " & _
                    ",DotDoc_OtrRet = " & PreparaStr(decOtrRet) & " " & _
                    ",DotDoc_VaIm15 = " & PreparaStr(decVaIm15) & " " & _
                    ",DotDoc_IvaIm15 = " & PreparaStr(decIvaIm15) & " " & _
                    ",DotDoc_IvaNaIm15 = " & PreparaStr(decIvaNaIm15) & " " & _
                    ",DotDoc_VaIm10 = " & PreparaStr(decVaIm10) & " " & _
                    ",DotDoc_IvaIm10 = " & PreparaStr(decIvaIm10) & " " & _
                    ",DotDoc_IvaNaIm10 = " & PreparaStr(decIvaNaIm10) & " " & _
                    ",DotDoc_VaIm0 = " & PreparaStr(decVaIm0) & " " & _
                    ",DotDoc_IvaIm0 = " & PreparaStr(decIvaIm0) & " " & _
                    ",DotDoc_IvaNaIm0 = " & PreparaStr(decIvaNaIm0) & " " & _
                    ",DotDoc_VaImEx = " & PreparaStr(decVaImEx) & " " & _
                    ",DotDoc_IvaImEx = " & PreparaStr(decIvaImEx) & " " & _
                    ",DotDoc_IvaNaImEx = " & PreparaStr(decIvaNaImEx) & " " & _
                    ",DotDoc_VaImTot = " & PreparaStr(decVaImTot) & " " & _
                    ",DotDoc_IvaImTot = " & PreparaStr(decIvaImTot) & " " & _
                    ",DotDoc_IvaNaImTot = " & PreparaStr(decIvaNaImTot) & " " & _
                    ",DotDoc_IvaDevDsc = " & PreparaStr(decIvaDevDsc) & _
                    " WHERE DotDoc_Cve = " & PreparaStr(strClave)

                dapDot.UpdateCommand = New SqlClient.SqlCommand(strDot, cnnBDDot)
                strDatos = strDot
                Actualiza_datos()
                Beep()
                strTipo = "M"
                strActividad = "Modificacion: Compra " & txtFac.Text.Trim() & ", " & dtpFec.Value.ToShortDateString & ", " & txtPrv.Text.Trim() & "  " & lblNomPrv.Text.Trim()
                If bolError = False Then Registra_seguridad()
            Else
                strDot = "INSERT INTO DotDoc VALUES (" & _
                        PreparaStr(strClave) & "," & _
                        PreparaStr(strTip) & "," & _
                        PreparaStr(txtPrv.Text.Trim()) & "," & _
                        PreparaStr(txtFac.Text.Trim()) & "," & _
                        PreparaStr(strFechaG) & "," & _
                        PreparaStr(decDed) & "," & _
                        PreparaStr(decVa15) & "," & _
                        PreparaStr(decIva15) & "," & _
                        PreparaStr(decIvaNa15) & "," & _
                        PreparaStr(decVa10) & "," & _
                        PreparaStr(decIva10) & "," & _
                        PreparaStr(decIvaNa10) & "," & _
                        PreparaStr(decVa0) & "," & _
                        PreparaStr(decIva0) & "," & _
                        PreparaStr(decIvaNa0) & "," & _
                        PreparaStr(decVaEx) & "," & _
                        PreparaStr(decIvaEx) & "," & _
                        PreparaStr(decIvaNaEx) & "," & _
                        PreparaStr(decVaTot) & "," & _
                        PreparaStr(decIvaTot) & "," & _
                        PreparaStr(decIvaNaTot) & "," & _
                        PreparaStr(decIvaRet) & "," & _
                        PreparaStr(decOtrRet) & "," & _
                        PreparaStr(decVaIm15) & "," & _
                        PreparaStr(decIvaIm15) & "," & _
                        PreparaStr(decIvaNaIm15) & "," & _
                        PreparaStr(decVaIm10) & "," & _
                        PreparaStr(decIvaIm10) & "," & _
                        PreparaStr(decIvaNaIm10) & "," & _
                        PreparaStr(decVaIm0) & "," & _
                        PreparaStr(decIvaIm0) & "," & _
                        PreparaStr(decIvaNaIm0) & "," & _
                        PreparaStr(decVaImEx) & "," & _
                        PreparaStr(decIvaImEx) & "," & _
                        PreparaStr(decIvaNaImEx) & "," & _
                        PreparaStr(decVaImTot) & "," & _
                        PreparaStr(decIvaImTot) & "," & _
                        PreparaStr(decIvaNaImTot) & "," & _
                        PreparaStr(decIvaDevDsc) & "," & _
                        PreparaStr("DOT") & "," & _
                        PreparaStr(strCvePol) & ")"
                dapDot.InsertCommand = New SqlClient.SqlCommand(strDot, cnnBDDot)
                strDatos = strDot
                Actualiza_datos()
                Beep()
                strTipo = "A"
                strActividad = "Alta: Compra " & txtFac.Text.Trim() & ", " & dtpFec.Value.ToShortDateString & ", " & txtPrv.Text.Trim() & "  " & lblNomPrv.Text.Trim()
                If bolError = False Then Registra_seguridad()
            End If
        Catch eProceso As Exception
            MessageBox.Show(eProceso.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapDot.Dispose()
        End Try
    End Sub


End Class
