' Works out the local subnet from the host address and subnet mask and writes one or more "first -
' last" IP range strings under the current user's SNMP registry key. The first loop builds a base
' address whose octets hold the host value, 255, or the top of the host's block. The second loop
' finds the first octet the mask does not fully cover and writes values from it. Ranges are
' written only when that octet is the third or fourth; otherwise nothing is stored.
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.Common

Namespace FindDeviceWithSNMP.SNMP
Public Class CSNMPAppInit

    Private Const REDISTRY_FOLDER As String = "SNMP"
    Private Const REDISTRY_KEY_COMMUNITY As String = "Community"
    Private Const REDISTRY_KEY_IPADDRESS As String = "IPAddress"

    ''' <summary>
    ''' Any exception is caught and ignored, so the method returns silently and keeps whatever
    ''' values were already written.
    ''' </summary>
    Public Shared Sub RegSetting()

        Try

            Dim strHostAddress As String = CTCP.GetHostAddress
            Dim strSubnetMask As String = CTCP.GetSubnetMask
            ' With no subnet mask there is nothing to derive a range from, so the registry is left
            ' untouched.
            If strSubnetMask = "" Then
                Exit Sub
            End If

            Dim strHA() As String = strHostAddress.Split(".")
            Dim strSNM() As String = strSubnetMask.Split(".")
            Dim strBase(3) As String

            'レジストリに登録するIP( 000からloopi, 192.168.xxx.xxx -192.168.xxx.xxx, をつくる 
            Dim i As Integer, j As Integer, k As Integer, l As Integer
            Dim regCW As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(REDISTRY_FOLDER)
            For i = 0 To 3
                ' Each octet of strBase becomes the highest address of the mask block holding the
                ' host octet: the host value under 255, 255 under 0.
                Select Case CType(strSNM(i), Integer)
                    Case 255
                        strBase(i) = strHA(i)
                    Case 0
                        strBase(i) = "255"
                    Case Else
                        ' Block size is 256 minus the mask octet. For mask 192, k = 64; with host
                        ' octet 100, j = 2 gives 127, the top of block 64-127.
                        k = 255 - CType(strSNM(i), Integer) + 1
                        For j = 0 To 255
                            If k * j - 1 >= CType(strHA(i), Integer) Then
                                strBase(i) = CType(k * j - 1, String)
                                Exit For
                            End If
                        Next
                End Select
            Next
            Dim strLocalHostName As String = System.Net.Dns.GetHostName
            Dim ipAddr As System.Net.IPAddress = System.Net.Dns.GetHostEntry(strLocalHostName).AddressList(0)
            Dim strNY() As String = ipAddr.ToString.Split(".")
            For i = 0 To 3
                Select Case CType(strSNM(i), Integer)
                    Case 255
                        'nop
                    Case Else
                        ' Only the first octet whose mask is not 255 is handled, and every path of
                        ' this Select leaves the loop.
                        Select Case i
                            Case 0, 1
                                ' Networks wider than a /16 are not written.
                                Exit Sub
                            Case 2

                                ' For mask 252 this gives k = 3, so four values are written:
                                ' IPAddress003 down to IPAddress000. With third octet 7, the third
                                ' octets run 7, 6, 5, 4, and each value covers .1 - .255.
                                k = 255 - CType(strSNM(i), Integer)
                                For j = 0 To k
                                    regCW.SetValue(REDISTRY_KEY_IPADDRESS & (k - j).ToString.PadLeft(3, "0"), strBase(0) & "." & strBase(1) & "." & strBase(2) & ".1 - " & strBase(0) & "." & strBase(1) & "." & strBase(2) & ".255")
                                    strBase(2) = CType(CType(strBase(2), Integer) - 1, String)
                                Next
                                Exit Sub
                            Case 3
                                ' The loop steps k down by the block size until it falls below the
                                ' block top. With mask 192 and top 127, k goes 255, 191, 127, 63,
                                ' so the value is written as .65 - .127.
                                k = 255
                                For j = 0 To 255
                                    If CType(strBase(3), Integer) > k Then
                                        Exit For
                                    End If
                                    k = k - (255 - CType(strSNM(3), Integer) + 1)
                                Next

                                Dim REG_KEY_IPADDRESS As String

                                REG_KEY_IPADDRESS = REDISTRY_KEY_IPADDRESS & "000"
                                regCW.SetValue(REG_KEY_IPADDRESS, strBase(0) & "." & strBase(1) & "." & strBase(2) & "." & CType(k + 2, String) & " - " & strBase(0) & "." & strBase(1) & "." & strBase(2) & "." & strBase(3))
                                Exit Sub
                        End Select
                        Exit For
                End Select
            Next


        Catch ex As Exception


        End Try

    End Sub

End Class
End Namespace
