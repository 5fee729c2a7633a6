' Stand-in for System.Management (WMI), which exists only on Windows: Mono's copy throws
' NotImplementedException. Only the members GetMAC and InitMyID use. The one class they read,
' Win32_NetworkAdapterConfiguration, is answered from the machine's own network interfaces
' (IPEnabled, MacAddress as "AA:BB:CC:DD:EE:FF"); any other class has no instances.
Imports System.Net.NetworkInformation

Namespace Global.System.Management

    Public Class ManagementObject
        Private mProperties As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                Return mProperties(propertyName)
            End Get
        End Property

        Friend Sub SetValue(ByVal propertyName As String, ByVal value As Object)
            mProperties(propertyName) = value
        End Sub
    End Class

    Public Class ManagementObjectCollection
        Inherits List(Of ManagementObject)
    End Class

    Public Class ManagementClass
        Private mPath As String

        Public Sub New(ByVal path As String)
            mPath = path
        End Sub

        Public Function GetInstances() As ManagementObjectCollection
            Dim moc As New ManagementObjectCollection
            If String.Equals(mPath, "Win32_NetworkAdapterConfiguration", StringComparison.OrdinalIgnoreCase) Then
                For Each ni As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
                    If ni.NetworkInterfaceType = NetworkInterfaceType.Loopback Then Continue For
                    Dim mo As New ManagementObject
                    mo.SetValue("IPEnabled", ni.OperationalStatus = OperationalStatus.Up)
                    mo.SetValue("MacAddress", String.Join(":", Array.ConvertAll(ni.GetPhysicalAddress().GetAddressBytes(), Function(b) b.ToString("X2"))))
                    moc.Add(mo)
                Next
            End If
            Return moc
        End Function
    End Class

End Namespace
