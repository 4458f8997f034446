''' <summary>
''' Lists the computers that the Windows network announces (NetServerEnum). Where the network
''' browser is not available, as on Linux, the list is empty.
''' </summary>
Public Class NetworkBrowser

    Private Const MAX_PREFERRED_LENGTH As Integer = -1
    Private Const SV_TYPE_ALL As UInteger = &HFFFFFFFFUI
    Private Const SV_TYPE_DOMAIN_CTRL As UInteger = &H8UI

    <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, CharSet:=System.Runtime.InteropServices.CharSet.Unicode)>
    Private Structure SERVER_INFO_100
        Public sv100_platform_id As Integer
        Public sv100_name As String
    End Structure

    Private Declare Unicode Function NetServerEnum Lib "netapi32.dll" (ByVal servername As String, ByVal level As Integer, ByRef bufptr As IntPtr, ByVal prefmaxlen As Integer, ByRef entriesread As Integer, ByRef totalentries As Integer, ByVal servertype As UInteger, ByVal domain As String, ByVal resume_handle As IntPtr) As Integer
    Private Declare Function NetApiBufferFree Lib "netapi32.dll" (ByVal buffer As IntPtr) As Integer

    ''' <summary>
    ''' The names of the computers in the network; with domainControllersOnly only the domain
    ''' controllers, which can check a domain log-on.
    ''' </summary>
    Public Shared Function GetNetworkComputers(ByVal domainControllersOnly As Boolean) As ArrayList
        Dim computers As New ArrayList
        Dim buffer As IntPtr = IntPtr.Zero
        Dim read, total As Integer
        Try
            If NetServerEnum(Nothing, 100, buffer, MAX_PREFERRED_LENGTH, read, total, If(domainControllersOnly, SV_TYPE_DOMAIN_CTRL, SV_TYPE_ALL), Nothing, IntPtr.Zero) = 0 Then
                Dim size As Integer = System.Runtime.InteropServices.Marshal.SizeOf(GetType(SERVER_INFO_100))
                For i As Integer = 0 To read - 1
                    Dim info = CType(System.Runtime.InteropServices.Marshal.PtrToStructure(New IntPtr(buffer.ToInt64() + i * size), GetType(SERVER_INFO_100)), SERVER_INFO_100)
                    computers.Add(info.sv100_name)
                Next
            End If
        Catch ex As DllNotFoundException
        Catch ex As EntryPointNotFoundException
        Finally
            If buffer <> IntPtr.Zero Then NetApiBufferFree(buffer)
        End Try
        Return computers
    End Function

End Class
