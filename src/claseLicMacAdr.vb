Imports System.Net.NetworkInformation

''' <summary>
''' Llena modLicMacAdr(1..10) con las direcciones físicas (MAC) de los adaptadores de red de esta
''' máquina, en la forma 00:1A:2B:3C:4D:5E, para compararlas con la licencia por PC (mLicPc).
''' Las posiciones sin adaptador quedan vacías.
''' </summary>
Public Class claseLicMacAdr
    'Adaptadores de red conectados
    Public Sub Licencia_MacAdr()
        Llena_MacAdr(False)
    End Sub

    Protected Sub Llena_MacAdr(ByVal bolTodos As Boolean)
        Dim intI As Integer = 0
        For intJ As Integer = 1 To 10
            modLicMacAdr(intJ) = ""
        Next
        For Each nicRed As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
            Dim bytMac() As Byte = nicRed.GetPhysicalAddress().GetAddressBytes()
            If bytMac.Length <> 6 OrElse nicRed.NetworkInterfaceType = NetworkInterfaceType.Loopback Then Continue For
            If Not bolTodos AndAlso nicRed.OperationalStatus <> OperationalStatus.Up Then Continue For
            intI = intI + 1
            modLicMacAdr(intI) = BitConverter.ToString(bytMac).Replace("-", ":")
            If intI = 10 Then Exit For
        Next
    End Sub
End Class

''' <summary>
''' Alternativa para Vista y posteriores: todos los adaptadores de red, conectados o no.
''' </summary>
Public Class claseLicMacAdrVista
    Inherits claseLicMacAdr

    Public Sub Licencia_MacAdrVista()
        Llena_MacAdr(True)
    End Sub
End Class
