' Stand-in for WMI (System.Management): Mono's ManagementClass throws NotImplementedException
' here. Win32_NetworkAdapterConfiguration, the one class BeanCounter asks for, is answered from
' System.Net.NetworkInformation: one object for each network adapter of this machine, with
' MacAddress as WMI writes it (00:14:22:26:E5:E8, Nothing for an adapter without one), IPEnabled
' and Description. Compiled in only when the build is not on Windows.
Imports System.Collections.ObjectModel
Imports System.Net.NetworkInformation

Namespace Global.System.Management

    Friend Class ManagementClass
        Private ReadOnly ClassPath As String

        Public Sub New(ByVal path As String)
            ClassPath = path
        End Sub

        Public Function GetInstances() As ManagementObjectCollection
            Dim Instances As New ManagementObjectCollection
            If ClassPath <> "Win32_NetworkAdapterConfiguration" Then Return Instances
            For Each Network As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces
                Dim Address() As Byte = Network.GetPhysicalAddress.GetAddressBytes
                Dim Adapter As New ManagementBaseObject
                If Array.Exists(Address, Function(Part As Byte) Part <> 0) Then
                    Adapter.Properties("MacAddress") = BitConverter.ToString(Address).Replace("-", ":")
                End If
                Adapter.Properties("IPEnabled") = Network.OperationalStatus = OperationalStatus.Up
                Adapter.Properties("Description") = Network.Description
                Instances.Add(Adapter)
            Next
            Return Instances
        End Function
    End Class

    Friend Class ManagementObjectCollection
        Inherits Collection(Of ManagementBaseObject)
    End Class

    Friend Class ManagementBaseObject
        Friend ReadOnly Properties As New Dictionary(Of String, Object)

        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                Dim Value As Object = Nothing
                Properties.TryGetValue(propertyName, Value)
                Return Value
            End Get
        End Property
    End Class

End Namespace
