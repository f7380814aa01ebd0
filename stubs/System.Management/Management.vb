' Stand-in for WMI (System.Management), which is a Windows service: only the members that
' frmStartUp.MAC_Address calls, serving the class Win32_NetworkAdapterConfiguration from this
' machine's real network adapters (System.Net.NetworkInformation), the loopback one left out.
Namespace System.Management

    Public Class ManagementClass
        Implements IDisposable

        Private ReadOnly sPath As String

        Public Sub New(ByVal path As String)
            sPath = path
        End Sub

        Public Function GetInstances() As ManagementObjectCollection
            If Not String.Equals(sPath, "Win32_NetworkAdapterConfiguration", StringComparison.OrdinalIgnoreCase) Then
                Throw New NotSupportedException("This stand-in serves only Win32_NetworkAdapterConfiguration, not " & sPath & ".")
            End If
            Dim oInstances As New List(Of ManagementObject)
            For Each oAdapter As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
                If oAdapter.NetworkInterfaceType <> NetworkInterfaceType.Loopback Then oInstances.Add(New ManagementObject(oAdapter))
            Next
            Return New ManagementObjectCollection(oInstances)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ManagementObjectCollection
        Implements IEnumerable(Of ManagementObject), IDisposable

        Private ReadOnly oInstances As List(Of ManagementObject)

        Friend Sub New(ByVal instances As List(Of ManagementObject))
            oInstances = instances
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of ManagementObject) Implements IEnumerable(Of ManagementObject).GetEnumerator
            Return oInstances.GetEnumerator()
        End Function

        Private Function GetEnumeratorUntyped() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ManagementObject
        Implements IDisposable

        Private ReadOnly oAdapter As NetworkInterface

        Friend Sub New(ByVal adapter As NetworkInterface)
            oAdapter = adapter
        End Sub

        ''' <summary>
        ''' IPEnabled: the adapter is up and has an IP address. MacAddress: six upper-case
        ''' hexadecimal pairs separated by colons, as WMI writes it, or Nothing when the adapter has none.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                Select Case propertyName
                    Case "IPEnabled"
                        ' WMI's IPEnabled reports whether TCP/IP is bound and enabled on the
                        ' adapter, whatever its link state; this stub also requires the adapter to
                        ' be up with a unicast address.
                        Return oAdapter.OperationalStatus = OperationalStatus.Up AndAlso oAdapter.GetIPProperties().UnicastAddresses.Count > 0
                    Case "MacAddress"
                        Dim aBytes As Byte() = oAdapter.GetPhysicalAddress().GetAddressBytes()
                        If aBytes.Length = 0 Then Return Nothing
                        Return String.Join(":", Array.ConvertAll(aBytes, Function(b) b.ToString("X2")))
                    Case Else
                        ' For an unknown property, real WMI throws ManagementException; this stub
                        ' throws NotSupportedException.
                        Throw New NotSupportedException("This stand-in does not serve the property " & propertyName & ".")
                End Select
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
