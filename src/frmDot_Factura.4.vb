Imports System.Data.SqlClient

Partial Public Class frmDot_Factura
    Inherits System.Windows.Forms.Form


    Private cnnBDDot As SqlConnection
    Private dapDot As System.Data.SqlClient.SqlDataAdapter
    Private strDot As String
    Private strDatos As String
    Private strClave As String
    Private strTip As String

    Private bolExisteDoc As Boolean
    Private decVa15 As Decimal
    Private decVa10 As Decimal
    Private decVa0 As Decimal
    Private decVaEx As Decimal
    Private decIva15 As Decimal
    Private decIva10 As Decimal
    Private decIva0 As Decimal
    Private decIvaEx As Decimal
    Private decIvaNa15 As Decimal
    Private decIvaNa10 As Decimal
    Private decIvaNa0 As Decimal
    Private decIvaNaEx As Decimal
    Private decIvaDevDsc As Decimal
    Private decVaTot As Decimal
    Private decIvaTot As Decimal
    Private decIvaNaTot As Decimal
    Private decDed As Decimal
    Private decIvaRet As Decimal
    Private decOtrRet As Decimal
    Private decVaIm15 As Decimal
    Private decVaIm10 As Decimal
    Private decVaIm0 As Decimal
    Private decVaImEx As Decimal
    Private decIvaIm15 As Decimal
    Private decIvaIm10 As Decimal
    Private decIvaIm0 As Decimal
    Private decIvaImEx As Decimal
    Private decIvaNaIm15 As Decimal
    Private decIvaNaIm10 As Decimal
    Private decIvaNaIm0 As Decimal
    Private decIvaNaImEx As Decimal
    Private decVaImTot As Decimal
    Private decIvaImTot As Decimal
    Private decIvaNaImTot As Decimal
    Private strFechaG As String
    Private strCvePol As String

    Private Sub Proceso_Grabar()

        strTip = "0"
        strClave = strTip & txtPrv.Text.Trim & txtFac.Text.Trim
        strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString
        bolExisteDoc = False

        Try

            If bolExisteDoc = True Then
                strDot = "UPDATE DotDoc" _
                   & " SET DotDoc_Prv = " + PreparaStr(txtPrv.Text.Trim) _
                    & " ,DotDoc_Doc = " + PreparaStr(txtFac.Text.Trim) _
                  & " ,DotDoc_Fec = " + PreparaStr(strFechaG) _
                  & " ,DotDoc_Ded = " + PreparaStr(decDed) _
                  & " ,DotDoc_Va15 = " + PreparaStr(decVa15) _
                  & " ,DotDoc_Iva15 = " + PreparaStr(decIva15) _
                  & " ,DotDoc_IvaNa15 = " + PreparaStr(decIvaNa15) _
                  & " ,DotDoc_Va10 = " + PreparaStr(decVa10) _
                  & " ,DotDoc_Iva10 = " + PreparaStr(decIva10) _
                  & " ,DotDoc_IvaNa10 = " + PreparaStr(decIvaNa10) _
                  & " ,DotDoc_Va0 = " + PreparaStr(decVa0) _
                  & " ,DotDoc_Iva0 = " + PreparaStr(decIva0) _
                  & " ,DotDoc_IvaNa0 = " + PreparaStr(decIvaNa0) _
                  & " ,DotDoc_VaEx = " + PreparaStr(decVaEx) _
                  & " ,DotDoc_IvaEx = " + PreparaStr(decIvaEx) _
                  & " ,DotDoc_IvaNaEx = " + PreparaStr(decIvaNaEx) _
                  & " ,DotDoc_VaTot = " + PreparaStr(decVaTot) _
                  & " ,DotDoc_IvaTot = " + PreparaStr(decIvaTot) _
                  & " ,DotDoc_IvaNaTot = " + PreparaStr(decIvaNaTot) _
                  & " ,DotDoc_IvaRet = " + PreparaStr(decIvaRet) _
                  & " ,DotDoc_OtrRet = " + PreparaStr(decOtrRet) _
                  & " ,DotDoc_VaIm15 = " + PreparaStr(decVaIm15) _
                  & " ,DotDoc_IvaIm15 = " + PreparaStr(decIvaIm15) _
                  & " ,DotDoc_IvaNaIm15 = " + PreparaStr(decIvaNaIm15) _
                  & " ,DotDoc_VaIm10 = " + PreparaStr(decVaIm10) _
                  & " ,DotDoc_IvaIm10 = " + PreparaStr(decIvaIm10) _
                  & " ,DotDoc_IvaNaIm10 = " + PreparaStr(decIvaNaIm10) _
                  & " ,DotDoc_VaIm0 = " + PreparaStr(decVaIm0) _
                  & " ,DotDoc_IvaIm0 = " + PreparaStr(decIvaIm0) _
                  & " ,DotDoc_IvaNaIm0 = " + PreparaStr(decIvaNa0) _
                  & " ,DotDoc_VaImEx = " + PreparaStr(decVaImEx) _
                  & " ,DotDoc_IvaImEx = " + PreparaStr(decIvaImEx) _
                  & " ,DotDoc_IvaNaImEx = " + PreparaStr(decIvaNaImEx) _
                  & " ,DotDoc_VaImTot = " + PreparaStr(decVaImTot) _
                  & " ,DotDoc_IvaImTot = " + PreparaStr(decIvaImTot) _
                  & " ,DotDoc_IvaNaImTot = " + PreparaStr(decIvaNaImTot) _
                   & " ,DotDoc_IvaDevDsc = " + PreparaStr(decIvaDevDsc) _
                 & " WHERE DotDoc_Cve = " + PreparaStr(strClave)

                dapDot.UpdateCommand = New SqlCommand(strDot, cnnBDDot)

                strDatos = strDot
                Call Actualiza_datos()
                Beep()
                strTipo = "M"
                strActividad = "Modificacion: Compra " & _
                txtFac.Text.Trim & ", " & dtpFec.Value.ToShortDateString & ", " & txtPrv.Text.Trim & "  " & lblNomPrv.Text.Trim
                Registra_seguridad()
            Else
                strDot = "INSERT INTO DotDoc VALUES (" _
                  & PreparaStr(strClave) + "," _
                  & PreparaStr(strTip) + "," _
                  & PreparaStr(txtPrv.Text.Trim) + "," _
                  & PreparaStr(txtFac.Text.Trim) + "," _
                   & PreparaStr(strFechaG) + "," _
                   & PreparaStr(decDed) + "," _
                  & PreparaStr(decVa15) + "," _
                  & PreparaStr(decIva15) + "," _
                  & PreparaStr(decIvaNa15) + "," _
                  & PreparaStr(decVa10) + "," _
                  & PreparaStr(decIva10) + "," _
                  & PreparaStr(decIvaNa10) + "," _
                  & PreparaStr(decVa0) + "," _
                  & PreparaStr(decIva0) + "," _
                  & PreparaStr(decIvaNa0) + "," _
                  & PreparaStr(decVaEx) + "," _
                  & PreparaStr(decIvaEx) + "," _
                  & PreparaStr(decIvaNaEx) + "," _
                  & PreparaStr(decVaTot) + "," _
                  & PreparaStr(decIvaTot) + "," _
                  & PreparaStr(decIvaNaTot) + "," _
                  & PreparaStr(decIvaRet) + "," _
                  & PreparaStr(decOtrRet) + "," _
                  & PreparaStr(decVaIm15) + "," _
                  & PreparaStr(decIvaIm15) + "," _
                  & PreparaStr(decIvaNaIm15) + "," _
                  & PreparaStr(decVaIm10) + "," _
                  & PreparaStr(decIvaIm10) + "," _
                  & PreparaStr(decIvaNaIm10) + "," _
                  & PreparaStr(decVaIm0) + "," _
                  & PreparaStr(decIvaIm0) + "," _
                  & PreparaStr(decIvaNaIm0) + "," _
                  & PreparaStr(decVaImEx) + "," _
                  & PreparaStr(decIvaImEx) + "," _
                  & PreparaStr(decIvaNaImEx) + "," _
                  & PreparaStr(decVaImTot) + "," _
                  & PreparaStr(decIvaImTot) + "," _
                  & PreparaStr(decIvaNaImTot) + "," _
                  & PreparaStr(decIvaDevDsc) + "," _
                  & PreparaStr("DOT") + "," _
                  & PreparaStr(strCvePol) + ")"
                dapDot.InsertCommand = New SqlCommand(strDot, cnnBDDot)

                strDatos = strDot
                Call Actualiza_datos()
                Beep()
                strTipo = "A"
                strActividad = "Alta: Compra " & _
                txtFac.Text.Trim & ", " & dtpFec.Value.ToShortDateString & ", " & txtPrv.Text.Trim & "  " & lblNomPrv.Text.Trim
                Registra_seguridad()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapDot.Dispose()
        End Try

    End Sub

End Class
