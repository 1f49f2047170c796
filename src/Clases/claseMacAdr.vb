Imports System.Net.NetworkInformation

''' <summary>
''' Direcciones fisicas (MAC) de esta maquina en modLicMacAdr(1..10), para compararlas con la licencia.
''' Licencia_MacAdr toma las interfaces activas; las posiciones sin direccion quedan en "".
''' </summary>
Public Class claseMacAdr
    Public Sub Licencia_MacAdr()
        Llenar_MacAdr(True)
    End Sub

    Protected Sub Llenar_MacAdr(ByVal bolSoloActivas As Boolean)
        Dim intI As Integer = 0
        Dim strMac As String
        For intI = 1 To 10
            modLicMacAdr(intI) = ""
        Next
        intI = 0
        For Each nicRed As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
            If nicRed.NetworkInterfaceType <> NetworkInterfaceType.Loopback And (Not bolSoloActivas Or nicRed.OperationalStatus = OperationalStatus.Up) Then
                strMac = nicRed.GetPhysicalAddress().ToString()
                If strMac <> "" And intI < 10 Then
                    intI = intI + 1
                    modLicMacAdr(intI) = strMac
                End If
            End If
        Next
    End Sub
End Class
