' Static network helpers: the local host's first resolved address, a port or path parsed from a
' URI string, and the subnet mask of the first IP-enabled adapter found through WMI.
Imports System.Net
Imports System.Management

Namespace FindDeviceWithSNMP.Common

    Public Class CTCP

        ''' <summary>
        ''' ホストのアドレスを取得する
        ''' </summary>
        Public Shared Function GetHostAddress() As String

            'IP アドレスの取得
            Dim hostEntry As IPHostEntry = Dns.GetHostEntry(Dns.GetHostName())
            ' Takes whichever address the resolver lists first, which may be IPv4 or IPv6.
            Dim ipAddress As IPAddress = hostEntry.AddressList(0)

            Return ipAddress.ToString

        End Function

        Public Shared Function GetPortFromURI(ByVal strURI As String) As Integer

            If strURI Is Nothing OrElse strURI = "" Then Return 0

            Dim objURI As New System.Uri(strURI)

            Return objURI.Port

        End Function

        Public Shared Function GetAbsolutePathFromURI(ByVal strURI As String) As String

            If strURI Is Nothing OrElse strURI = "" Then Return Nothing

            Dim objURI As New System.Uri(strURI)

            Return objURI.AbsolutePath

        End Function

        ''' <summary>
        ''' サブネットマスクの取得
        ''' </summary>
        Public Shared Function GetSubnetMask() As String

            Dim strBuf As String = ""
            Dim strIPAddress As String() = Nothing
            Dim mc As ManagementObjectSearcher = Nothing
            Dim moc As ManagementObjectCollection = Nothing

            ' Any WMI failure, or an enabled adapter whose IPSubnet is Nothing, ends in the Catch
            ' and returns an empty string.
            Try
                'WMI経由でネットワークアダプタを操作する管理オブジェクトを取得
                mc = New ManagementObjectSearcher( _
                  "SELECT * FROM Win32_NetworkAdapterConfiguration " & _
                  "WHERE MACAddress is not null")

                'ネットワークアダプタを操作するためのWMIオブジェクトを取得
                moc = mc.Get()
                Dim mo As ManagementObject

                'ネットワークアダプタの数だけ処理を繰り返す
                For Each mo In moc
                    Using mo

                        'IP が有効なアダプタか。動作中のアダプタならTrue、無効化されている場合Falseとなる。
                        If CBool(mo("IPEnabled")) = True Then
                            '動作中のアダプタであれば、現在のサブネットマスクを取得。
                            strIPAddress = CType(mo("IPSubnet"), String())
                            '最初のサブネットマスクを返す
                            For Each strBuf In strIPAddress
                                ' Returns the first mask of the first enabled adapter; an empty
                                ' IPSubnet array lets the loop go on to the next adapter.
                                Return strBuf
                            Next
                        End If
                    End Using
                Next
                Return ""

            Catch ex As Exception
                Return ""
            Finally
                ' Runs even when a Return inside the loop exits early; each adapter object is
                ' disposed by its own Using block.
                If moc IsNot Nothing Then moc.Dispose()
                If mc IsNot Nothing Then mc.Dispose()
            End Try

        End Function

    End Class

End Namespace
