' Converts IP addresses between text and byte forms for SNMP processing, and derives an IPv4
' broadcast address. GetBroadCastAddress splits both strings into octets and passes each pair to
' ApplyMask, which uses BitArrayToInteger to keep the low eight bits. The IPv6 helpers catch
' exceptions and report failure by returning an empty string, Nothing or the input unchanged.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text


''' <summary>
''' Utility functions for SNMP processing
''' </summary>
Public Class IPUtility

    ''' <summary>
    ''' IP separation string
    ''' </summary>
    Private Const IP_SEP As Char = "."c

    Public Shared Function GetBroadCastAddress(ByVal IP As String, _
                                               ByVal Subnetmask As String) As String
        Dim IPs() As String = IP.Split(IP_SEP)
        Dim submasks() As String = Subnetmask.Split(IP_SEP)
        Dim bRet() As String
        Dim idx As Integer
        ' Both inputs need exactly four dotted parts, else the empty string is returned;
        ' non-numeric parts are not caught and make Convert.ToInt32 throw.
        If Not (IPs.Length = 4 AndAlso submasks.Length = 4) Then
            Return ""
        End If

        '計算
        bRet = New String(3) {}
        idx = 0
        Do While idx < 4
            bRet(idx) = ApplyMask(Convert.ToInt32(IPs(idx)), Convert.ToInt32(submasks(idx))).ToString()
            idx = idx + 1
        Loop
        Return String.Join(IP_SEP, bRet)
    End Function

    Private Shared Function ApplyMask(ByVal target As Integer, _
                                      ByVal mask As Integer) As Integer
        Dim bitTarget As New System.Collections.BitArray(New Integer() {target})
        Dim bitMask As New System.Collections.BitArray(New Integer() {mask})
        ' OR-ing with the inverted mask sets every host bit; inversion also sets bits 8 to 31,
        ' which BitArrayToInteger ignores.
        bitMask = bitMask.Not()
        Dim bitAp As System.Collections.BitArray = bitTarget.Or(bitMask)
        Return BitArrayToInteger(bitAp)
    End Function

    Private Shared Function BitArrayToInteger(ByVal myList As System.Collections.BitArray) As Integer
        Dim iRet As Integer = 0
        Dim i As Integer = 0
        ' Only bits 0 to 7 are summed, so the result is always 0 to 255.
        Do While i <= 7
            If (myList.Get(i) = True) Then
                iRet = iRet + Convert.ToInt32((Math.Pow(2, i)))
            End If
            i = i + 1
        Loop
        Return iRet
    End Function

    ''' <summary>
    ''' Convert a byte array to a colon-separated, 2 digit hex IPv6 address string
    ''' </summary>
    ''' <param name="source">Byte array to convert.</param>
    ''' <returns>IPv6 string. Ex 0011:2233:4455:6677:8899:aabb:ccdd:eeff </returns>
    Public Shared Function ByteArrayToIpV6String(ByVal source As Byte()) As String
        Try
            ' Only an 18-byte value is accepted: its first two bytes are skipped and bytes 2 to 17
            ' form eight upper-case hex groups; any other length, or a null array, yields an empty
            ' string.
            If source.Length = 18 Then
                Dim strs(7) As String
                For i As Integer = 0 To 7
                    '１オクテット目はオクテットデータ中先頭から２バイト目
                    strs(i) = source(i * 2 + 2).ToString("X2") + source(i * 2 + 1 + 2).ToString("X2")
                Next
                Return String.Join(":", strs)
            End If
            Return ""
        Catch ex As Exception
            Debug.WriteLine(ex)
            Return ""
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Convert an IPv6 address string to a byte array
    ''' </summary>
    ''' <param name="source">IPv6 string to convert</param>
    ''' <returns>Equivalent byte array</returns>
    Public Shared Function IpV6StringToByteArray(ByVal source As String) As Byte()
        Try
            Dim ipv6obj As IPAddress = IPAddress.Parse(source)
            Return ipv6obj.GetAddressBytes()
        Catch ex As Exception
            Debug.WriteLine(ex)
        End Try
        Return Nothing
    End Function

    Public Shared Function GetFullIpv6Address(ByVal address As String) As String
        Try
            Dim addr As IPAddress = IPAddress.Parse(address)

            Dim bRet As String = address

            If addr.AddressFamily = AddressFamily.InterNetworkV6 Then

                Dim bytes As Byte() = addr.GetAddressBytes()
                Dim sb = New StringBuilder()
                ' Each byte pair becomes a four-digit lower-case group, so fe80::1 becomes
                ' fe80:0000:0000:0000:0000:0000:0000:0001; IPv4 or unparsable input is returned as
                ' given.
                For i As Integer = 0 To 15 Step 2
                    sb.AppendFormat("{0:x2}{1:x2}:", bytes(i), bytes(i + 1))
                Next

                sb.Length = (sb.Length - 1)

                bRet = sb.ToString()
            End If

            Return bRet
        Catch ex As Exception
            Return address
        End Try
    End Function
End Class
