' Stores and reads SNMP search settings, a community name plus a list of IP range strings, in a
' file through the AES save and load overloads keyed by mySaveKey. GetParameter expands each
' "start-end" range into individual dotted addresses, drops duplicates and packs them into chunks
' for the caller. ArrayToData and FileToArray convert between a CSearchIPInfo and a one-column
' string array whose first row holds the community name.
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.Parameter.SearchIPRange.Data
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.Parameter.SearchIPRange.Data.Info
Namespace FindDeviceWithSNMP.Parameter.SearchIPRange
Partial Public Class CSearchIPRange

    ''' <summary>
    ''' The private overloads turn this into ASCII bytes before use, so WriteFile and LoadFile must
    ''' share the same value for a file to round-trip.
    ''' </summary>
    Const mySaveKey As String = "SYVOZA JALNEVO SearchIPRange"

    Public Shared Function WriteFile(ByVal oDiscoverInfo As CSearchIPInfo, ByVal sTargetIP_Path As String) As Boolean
        WriteFile = SaveWithAES(sTargetIP_Path, mySaveKey, oDiscoverInfo)
    End Function

    Public Shared Function LoadFile(ByVal sTargetIP_Path As String) As CSearchIPInfo
        LoadFile = LoadWithAES(sTargetIP_Path, mySaveKey, False)
    End Function

    ''' <summary>
    ''' Returns True with strIPAddress filled only when at least one address came out. It returns
    ''' False for an empty range list, for no addresses, or for any parsing exception, such as a
    ''' range without a hyphen or a non-numeric octet. strCommunityName is set even when False
    ''' follows.
    ''' </summary>
    Public Shared Function GetParameter(ByVal objSearchIPInfo As CSearchIPInfo, ByRef strCommunityName As String, ByRef strIPAddress() As String) As Boolean
        Dim Counter As Integer
        Dim Counter2 As Integer
        Dim stBuilder As System.Text.StringBuilder
        Dim strRangeTemp() As String
        Dim strRange As String
        Dim strSplitTemp() As String
        Dim strSplitTemp2() As String
        Dim intCount As Integer

        Try
            strCommunityName = objSearchIPInfo.CommunityName
            ' In VB a Nothing community also compares equal to an empty string, so it too falls
            ' back to public.
            If strCommunityName = "" Then
                strCommunityName = "public"
            End If
            stBuilder = New System.Text.StringBuilder
            If objSearchIPInfo.IpRangeCollection.Count <> 0 Then
                For Counter = 0 To objSearchIPInfo.IpRangeCollection.Count - 1
                    If objSearchIPInfo.IpRangeCollection.Item(Counter).IpRange <> "" Then
                        strRange = objSearchIPInfo.IpRangeCollection.Item(Counter).IpRange.Replace(" ", "")
                        strRangeTemp = strRange.Split(CChar("-"))
                        ' Only the last octet of the start address is stepped. CInt drops leading
                        ' zeros, so 010 and 10 name the same address.
                        strSplitTemp = strRangeTemp(0).Split(CChar("."))
                        strSplitTemp2 = strRangeTemp(1).Split(CChar("."))
                        For Counter2 = 0 To 255
                            If (";" & stBuilder.ToString.Replace(",", "")).IndexOf(";" & CInt(strSplitTemp(0)).ToString & "." & _
                                CInt(strSplitTemp(1)).ToString & "." & _
                                CInt(strSplitTemp(2)).ToString & "." & CInt(strSplitTemp(3)).ToString & ";") < 0 Then
                                stBuilder.Append(CInt(strSplitTemp(0)).ToString & "." & _
                                    CInt(strSplitTemp(1)).ToString & "." & _
                                    CInt(strSplitTemp(2)).ToString & "." & CInt(strSplitTemp(3)).ToString & ";")
                                intCount += 1
                                ' A comma follows every 256th new address, so the final Split
                                ' yields chunks of at most 256 addresses; 300 addresses give one
                                ' element with 256 and a second with 44.
                                If intCount > 255 Then
                                    stBuilder.Append(",")
                                    intCount = 0
                                End If
                            End If
                            If CInt(strSplitTemp(0)).ToString() = CInt(strSplitTemp2(0)).ToString() And CInt(strSplitTemp(1)).ToString() = CInt(strSplitTemp2(1)).ToString() And _
                                    CInt(strSplitTemp(2)).ToString() = CInt(strSplitTemp2(2)).ToString() And CInt(strSplitTemp(3)).ToString() = CInt(strSplitTemp2(3)).ToString() Then
                                Exit For
                            End If
                            strSplitTemp(3) = (CInt(strSplitTemp(3)) + 1).ToString
                        Next
                    End If
                Next
                If stBuilder.ToString = "" Then
                    Return False
                End If
                strIPAddress = stBuilder.ToString.Split(CChar(","))
                GetParameter = True
            End If
        Catch Exp As System.Exception
            Return False
        End Try
    End Function

    Private Shared Function LoadWithAES(ByVal sFileName As String, ByVal sKey As String, Optional ByVal doNormalize As Boolean = False) As CSearchIPInfo
        Return LoadWithAES(sFileName, System.Text.Encoding.ASCII.GetBytes(sKey), doNormalize)
    End Function

    Private Shared Function SaveWithAES(ByVal strFileName As String, ByVal sKey As String, ByVal oDiscoverInfo As CSearchIPInfo) As Boolean
        Return SaveWithAES(strFileName, System.Text.Encoding.ASCII.GetBytes(sKey), oDiscoverInfo)
    End Function

    ''' <summary>
    ''' Row 0 holds the community name, and rows 1 to the upper bound each hold one range in column
    ''' 0. This is the layout FileToArray builds, so the two round-trip.
    ''' </summary>
    Public Shared Function ArrayToData(ByVal strArray(,) As String) As CSearchIPInfo
        Dim Counter As Integer
        Dim oIpRangeInfo As CSearchIPInfo
        Dim oIpRangeItem As CIpRangeInfo

        oIpRangeInfo = New CSearchIPInfo
        oIpRangeInfo.CommunityName = strArray(0, 0)
        For Counter = 1 To UBound(strArray, 1)
            oIpRangeItem = New CIpRangeInfo
            With oIpRangeItem
                .IpRange = strArray(Counter, 0)
            End With
            oIpRangeInfo.IpRangeCollection.Add(oIpRangeItem)
        Next Counter
        Return oIpRangeInfo
    End Function

    Public Shared Function FileToArray(ByVal sTargetIP_Path As String) As String(,)
        Dim Counter As Integer
        Dim oIpRangeCollection As CSearchIPInfo
        Dim strArray(,) As String

        oIpRangeCollection = LoadFile(sTargetIP_Path)
        ' Makes Count plus one rows because row 0 is the community name; three saved ranges give a
        ' 4 by 1 array.
        ReDim strArray(oIpRangeCollection.IpRangeCollection.Count, 0)
        strArray(0, 0) = oIpRangeCollection.CommunityName
        For Counter = 1 To oIpRangeCollection.IpRangeCollection.Count
            With oIpRangeCollection.IpRangeCollection.Item(Counter - 1)
                strArray(Counter, 0) = .IpRange
            End With
        Next Counter
        Return strArray
    End Function
End Class
End Namespace
