' Holds process-wide state for the application as public module fields: connection and database
' settings, the current user and company, license data, folder paths, tax and freight rates and
' shared ADO.NET data objects. Any code in the project reads and writes these fields directly, so
' values persist between forms and calls until someone overwrites them. The structures describe
' license and server records as plain strings. Registra_seguridad depends on several of these
' fields being set first and passes them to the shared claRegSeg instance. EscapaLike prepares
' user text for a LIKE filter.
Imports System.Math
Imports ControlTextBoxEntero
Imports ControlTextBoxString
Imports ControlTextBoxStringNup
Imports ControlTextBoxDecimal
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports dllActualizaBDDiot
Imports dllActualizaSsDat
Imports dllActualizaSsKey
Imports dllActualizaBDOpe
Imports dllInstServSierra
Imports System.Management

''' <summary>
''' Members of a Module are shared and can be used without qualification, so every field below is a
''' single global value for the whole running process.
''' </summary>
Module Module1
    Public modSvrSql, modNomSvrSql, modPswSql, modAccBD, modAccBD2, modCnx, mLicPc, mLicAutPc As String
    Public modstrBDSEG, modstrCnnBDSEG As String
    Public modstrBDDOT, modstrCnnBDDOT As String
    Public modstrBDOPE, modstrCnnBDOpe As String
    Public modstrBDCnt, modstrcnnBDCnt As String
    Public modstrBDCxp, modstrcnnBDCxp As String
    Public modPswSqlNew As String = "<sql-password>"
    Public modSa As String = "sa"
    Public modLogoSierra, modLogoGrande, modLogoChico, modLogoSolo As String
    Public modSierraNet, modNomSvr As String
    Public modClaveLicencia, modCodigo, modClaveIns, modClaveNom, modClaveUco, modClaveBas, modClaveRec As String
    Public modGpoSel, modMarTip As String
    Public modPassword, modPasswordAcceso As String
    Public modClaveUsuario As String
    Public modClavePais As String
    Public modClavePrv As String
    Public modClaveDot As String
    Public modClaveUsuarioAcceso As String
    Public modNombreUsuarioAcceso As String
    Public modTipo As String
    Public modAloDes As String
    Public modTipCxp As String
    Public modFechas As String
    Public modAutorizaciones As String
    Public modAno As String
    Public modOpciones As String
    Public modFecImp, modFecSta As String
    Public modPolCheck, modClaveZon As String
    Public modStaRep As String
    Public modGpo, ModNomGpo As String
    Public modSel, modNomSel As String
    Public modVecCom As String
    Public modStaCnx As String
    Public modClaveIva As String
    Public modIns As String
    Public modVectorAnos As String
    Public modVecSel As String
    Public modClaveGpo, modClaveSel As String
    Public modStrSort As String
    Public modStrFiltro As String
    Public modClave, modNol, modNoc As String
    Public strEdo As String
    Public modCiu As String
    Public strTipTer As String
    Public strTipOpe As String
    Public strCtaContab As String
    Public strDescContab As String
    Public strCtaComp As String
    Public strCtaContabY As String
    Public strDescComp As String
    Public strCnx As String
    Public strCtaContabX As String
    Public staCnx As String
    Public modClaveCiudad, modClaveCnt As String
    Public modVecCC As String
    Public modDes As String
    Public modBalRes As String
    Public modNomCta, ModNomMes As String
    Public modDavDoc As New DataView
    Public modDatDoc As New DataTable
    Public modDasDoc As New DataSet
    Public modDataView As New DataView
    Public modAlmCom, modAlmVta As String
    Public modAdu As String
    Public modCtaIva, modNomCtaIva, modCtaComPrv, modNomComPrv As String
    Public modVecFac As String
    Public modCtaFle, modNomCtaFle As String
    ''' <summary>
    ''' VB array bounds are inclusive, so this holds eleven entries, indexes 0 through 10.
    ''' </summary>
    Public modLicMacAdr(10) As String
    Public modDias, modVecAud, modMes As String
    Public modClaveDoc As String
    Public modNomPrv As String
    Public modBanDoc As String
    Public modMsg, modFiltros As String
    Public modVecCxp As String
    Public modConcepto As String
    Public modClaveNum As String
    Public modDecImp, modDecFalta, modDecTotal, modDec10, modDec15 As Decimal
    Public modClaveCat As String
    Public mDes As String
    Public modRep As Integer
    Public modIntCnx As Integer
    Public modIntSigno As Integer
    Public modTipRep As Integer
    Public modIntCon As Integer
    Public modAc As Integer
    Public mRep As Integer
    Public modTca, mdecLic As Decimal
    Public modMac As String
    Public modMaxSistemas As Integer = 50
    Public modNombreEmpresa, modNombreUsuario As String
    Public modVersionSoftware As String = "Jun-2009"
    Public modSistema As String = "33"
    Public modMesOpe As String
    Public modDia, modDom, modCol, modRfc As String
    Public modCvePrv As String
    ''' <summary>
    ''' Mid(CurDir(), 1, 2) keeps the drive part of the current directory, so with a current
    ''' directory of "C:\Apps" this becomes "C:" followed by the fixed folder. The four paths are
    ''' computed once, when the module is first initialized, and later directory changes do not
    ''' update them.
    ''' </summary>
    Public modPathImag As String = Mid(CurDir(), 1, 2) & "\SierraDocs\Imag"
    Public modPathPdf As String = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdf"
    Public modPathLics As String = Mid(CurDir(), 1, 2) & "\SierraLics"
    Public modPathBD As String = Mid(CurDir(), 1, 2) & "\SierraBD"
    Public mCodAgr As String
    Public modClaveCen, modClaveCec As String
    Public modAccesoAutorizado As Boolean
    Public modPathSvrZalvirioSqlHtp As String 'Directorio en el servidor SQL que tiene los archivos html
    Public modPathCarpPcHtp As String 'Directorio en la PC que tiene los archivos htm guardados temporalmente para visualizar en Ventana Excel
    Public modPathCarpSvrZalvirioHtp As String 'Directorio en el servidor SQL que comparti te la carpeta Sierra\Excel\Html

    Public modArchHtp, modTitHtp As String
    Public mCveSat, modCta, modClaveConc, modNomCec As String
    Public modAutorizaLicencia As Boolean
    Public mIva0, mIva1, mIva2, mIva3 As Decimal
    Public mPswUsr, mPswDoc, mPswSft, mPswUti, mPswSql, mPswBd, mPswSrv, mPswLic As String
    Structure RegEmpresa
        Public strNombreEmpresa As String
    End Structure

    Structure RegistroServidor
        Public RegistroSql As String
    End Structure
    'Structure para argegar la licencia
    Structure RegistroLicencia
        Public Licencia As String
        Public NombreFiscal As String
        Public Codigo As String
        Public Clave As String
        Public Autorizaciones As String
        Public StatusPrueba As String
        Public FechaPrueba As String
        Public NumeroAut As String
        Public NumeroSta As String
        Public NumRemAut As String
        Public LicPc As String
        Public Cnx As String
        Public ValidBin As String
    End Structure
    'Structure para tomar la informacion del TXT 
    Structure RegistroTem
        Public RegTem As String
    End Structure
    'Indicador que sirve para saber si hay error al enviar licencias por internet
    Public mstrErrorSS As String
    'Licencia por PC
    Structure RegistroLicPc
        Public RegLicPc As String
    End Structure
    'licencia temporal que utilizaremos para actualizar la licencia del SvrZalvirioSql
    Structure LicenciaTemporal
        Public Licencia As String
        Public NombreFiscal As String
        Public Codigo As String
    End Structure
    Public modLicPc As String
    Public mstrUrl As String
    Public mstrPathSvrSqlSft As String
    Public mMsgLic As String
    Public mErrorLeerSvr As Boolean
    Public modCnr As String
    Public modAutorizacionesDemo, modManualSis, modPathMan As String
    Public strTipo, strActividad As String
    Public mFecVal, mCod, mCve, mSta As String
    Public mExisteLicSs As Boolean
    Public mBolValUtiKeyDoc As Boolean
    Public mPathUrl As String
    ''' <summary>
    ''' These rates start with fixed Decimal values, but because they are Public any code may
    ''' replace them, and readers get whatever was last assigned.
    ''' </summary>
    Public mdecPivaR As Decimal = 0.666666666666667D
    Public mdecPisrR As Decimal = CDec(0.1)
    Public mdecPfleR As Decimal = CDec(4)
    Public mSvr As String = "host.example"

    ''' <summary>
    ''' One instance is shared by every caller of Registra_seguridad, and each call overwrites its
    ''' user, type and activity properties before recording.
    ''' </summary>
    Public claRegSeg As New claseRegistraSeguridad
    Public intLongReg As Integer = 1024

    ''' <summary>
    ''' Callers must set modClaveUsuarioAcceso, modNombreUsuarioAcceso, strTipo and strActividad
    ''' before calling. The name and activity are trimmed, so a Nothing value in either raises a
    ''' NullReferenceException before anything is recorded. The user key and type are passed through
    ''' unchanged.
    ''' </summary>
    Sub Registra_seguridad()
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()
    End Sub

    ''' <summary>
    ''' Encloses in brackets the wildcards and brackets that a LIKE filter would otherwise read as a
    ''' pattern, so "50% desc" matches literally. Wildcards at the start stay wildcards.
    ''' </summary>
    Public Function EscapaLike(ByVal strValor As String) As String
        ' Counts the run of leading "*" and "%" characters. For "%50% desc", TrimStart leaves "50%
        ' desc", which is 8 characters against 9, so intIni is 1.
        Dim intIni As Integer = strValor.Length - strValor.TrimStart("*"c, "%"c).Length
        ' The leading wildcards are copied unchanged, so a search that starts with a wildcard
        ' still matches any prefix.
        Dim sbValor As New System.Text.StringBuilder(strValor.Substring(0, intIni))
        For Each chrValor As Char In strValor.Substring(intIni)
            ' Only the four LIKE metacharacters are wrapped. Brackets are included so that a
            ' literal "[" or "]" in the text cannot open or close a character class.
            If chrValor = "*"c OrElse chrValor = "%"c OrElse chrValor = "["c OrElse chrValor = "]"c Then
                ' Wrapping a character in brackets makes LIKE treat it as a literal. "%50% desc"
                ' becomes "%50[%] desc", and a "]" becomes "[]]".
                sbValor.Append("[").Append(chrValor).Append("]")
            Else
                sbValor.Append(chrValor)
            End If
        Next
        ' An empty input gives an empty result. A Nothing input fails at the Length call above.
        Return sbValor.ToString
    End Function
End Module
