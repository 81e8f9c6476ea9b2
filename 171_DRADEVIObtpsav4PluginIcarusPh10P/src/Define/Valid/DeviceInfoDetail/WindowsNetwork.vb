' Compares each field of a Windows network setting object, including its nested scan, SMB server,
' print and WINS parts, against the matching definitions in a definition object, one field at a
' time. Each failed field is passed to the inherited setErrorItem under its WINDOWS_NETWORK key.
' The shared ErrorLists is cleared at the start and decides the result at the end, so one call's
' findings replace the last. List fields are checked by size first, and their elements are checked
' only when the size passes. The private chkPattern adds a whole-string regex check for WINS
' server addresses.
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Constant.Fixed
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network.Parameter


Namespace Define.Valid.DeviceInfoDetail

    ''' <summary>
    '''     Windowsネットワークチェック
    ''' </summary>
    Public Class WindowsNetwork
        Inherits Define.Valid.Check.CommonCheck

#Region " checkMethods "

        ''' <summary>
        '''     Windowsネットワークチェック
        ''' </summary>
        ''' <param name="objCheckObject"></param>
        ''' <param name="objDefObject"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Valids(ByVal objCheckObject As CWindowsNetwork, _
                                      ByVal objDefObject As Define.Objects.DeviceInfoDetail.CWindowsNetwork) As Boolean

            ' ErrorLists is shared state, so it is emptied here; the final Count test then
            ' reflects only this call's checks.
            ErrorLists.Clear()

            With objCheckObject
                ' WorkGroup 
                If Not chkDefineItem(.WorkGroup, objDefObject.WorkGroup) Then
                    setErrorItem(WINDOWS_NETWORK.WorkGroup)
                End If

                ' Host 
                If Not chkDefineItem(.Host, objDefObject.Host) Then
                    ' A format-pattern failure on Host gets its ErrorFormatPatternValue trimmed
                    ' before the error is recorded. The value is read straight after the failed
                    ' chkDefineItem call.
                    If ErrorStatus = ERR_STATUS.FormatPattern Then
                        If ErrorFormatPatternValue.Contains("-") OrElse _
                           ErrorFormatPatternValue.Contains("_") Then
                            ' The value is split on single spaces only, so a token such as "a-z"
                            ' stays whole; only tokens that are exactly "-" or "_" are dropped.
                            Dim sAry() As String = ErrorFormatPatternValue.Split(New Char() {" "c})
                            Dim sVal As String = String.Empty
                            ' With several tokens, the remaining ones are rejoined with single
                            ' spaces. For example, "A-Z 0-9 - _" becomes "A-Z 0-9".
                            If sAry.Length > 1 Then
                                For i As Integer = 0 To sAry.Length - 1
                                    If Not sAry(i).Equals("-") _
                                        AndAlso Not sAry(i).Equals("_") Then
                                        If sVal.Equals(String.Empty) Then
                                            sVal = sAry(i)
                                        Else
                                            sVal = String.Concat(sVal, " ", sAry(i))
                                        End If
                                    End If
                                Next
                                ErrorFormatPatternValue = sVal
                            Else
                                ' With a single token and no spaces, the value is cleared only
                                ' when the host itself begins or ends with "-" or "_". Otherwise
                                ' it is left as it is.
                                If .Host.StartsWith("-") OrElse _
                                   .Host.StartsWith("_") OrElse _
                                   .Host.EndsWith("-") OrElse _
                                   .Host.EndsWith("_") Then
                                    ErrorFormatPatternValue = String.Empty
                                End If

                            End If
                        End If
                    End If
                    ' This is reached on every Host failure, whether or not the pattern value was
                    ' rewritten above.
                    setErrorItem(WINDOWS_NETWORK.Host)
                End If

                ' Comment 
                If Not chkDefineItem(.Comment, objDefObject.Comment) Then
                    setErrorItem(WINDOWS_NETWORK.Comment)
                End If

                With .ScanFunction
                    ' Enable 
                    If Not chkDefineItem(.Enable, objDefObject.ScanFunction.Enable) Then
                        setErrorItem(WINDOWS_NETWORK.ScanFunction_Enable)
                    End If

                    ' NtlmSetting 
                    If Not chkDefineItem(.NtlmSetting, objDefObject.ScanFunction.NtlmSetting) Then
                        setErrorItem(WINDOWS_NETWORK.ScanFunction_NtlmSetting)
                    End If

                    ' DfsSetting 
                    If Not chkDefineItem(.DfsSetting, objDefObject.ScanFunction.DfsSetting) Then
                        setErrorItem(WINDOWS_NETWORK.ScanFunction_DfsSetting)
                    End If

                    ' DefaultDomainName 
                    If Not chkDefineItem(.DefaultDomainName, objDefObject.ScanFunction.DefaultDomainName) Then
                        setErrorItem(WINDOWS_NETWORK.ScanFunction_DefaultDomainName)
                    End If

                    ' AuthInfoQuotation 
                    If Not chkDefineItem(.AuthInfoQuotation, objDefObject.ScanFunction.AuthInfoQuotation) Then
                        setErrorItem(WINDOWS_NETWORK.ScanFunction_AuthInfoQuotation)
                    End If

                    ' AuthInfoRegister 
                    If .IsAuthInfoQuotation Then
                        ' AuthInfoRegister is validated only when IsAuthInfoQuotation is true;
                        ' otherwise whatever it holds is ignored.
                        If Not chkDefineItem(.AuthInfoRegister, objDefObject.ScanFunction.AuthInfoRegister) Then
                            setErrorItem(WINDOWS_NETWORK.ScanFunction_AuthInfoRegister)
                        End If
                    End If

                    ' SmbMsgSigningSetting 
                    If Not chkDefineItem(.SmbMsgSigningSetting, objDefObject.ScanFunction.SmbMsgSigningSetting) Then
                        setErrorItem(WINDOWS_NETWORK.ScanFunction_SmbMsgSigningSetting)
                    End If
                End With

                With .SmbServerSetting.ServerCommon
                    ' SmbMsgSigningSetting
                    If Not chkDefineItem(.SmbMsgSigningSetting, objDefObject.SmbServerCommon.SmbMsgSigningSetting) Then
                        setErrorItem(WINDOWS_NETWORK.SmbServerCommon_SmbMsgSigningSetting)
                    End If
                End With

                With .PrintFunction
                    ' Enable
                    If Not chkDefineItem(.Enable, objDefObject.PrintFunction.Enable) Then
                        setErrorItem(WINDOWS_NETWORK.PrintFunction_Enable)
                    End If

                    ' SmbPrinterList
                    If .SmbPrinterList Is Nothing Then
                        ' A missing printer list is treated as a list of size zero, so the
                        ' definition's ArraySize must accept "0".
                        If Not chkDefineItem("0", objDefObject.PrintFunction.SmbPrinterList.ArraySize) Then
                            setErrorItem(WINDOWS_NETWORK.PrintFunction_SmbPrinterList_ArraySize)
                        End If
                    Else
                        Dim selAryCnt As Integer = .SmbPrinterList.Count
                        ' The count is compared as a string because the check takes the same text
                        ' form as the other fields.
                        If Not chkDefineItem(selAryCnt.ToString(), objDefObject.PrintFunction.SmbPrinterList.ArraySize) Then
                            setErrorItem(WINDOWS_NETWORK.PrintFunction_SmbPrinterList_ArraySize)
                        Else
                            ' Per-printer checks run only when the size is accepted, so an
                            ' out-of-range list reports one ArraySize error and no element errors.
                            For i As Integer = 0 To .SmbPrinterList.Count - 1
                                Dim objSmbPrinter As CSmbPrinter = .SmbPrinterList(i)
                                If Not chkDefineItem(objSmbPrinter.Index, objDefObject.PrintFunction.SmbPrinterList.SmbPrinter.Index) Then
                                    ' ErrorArrayPoint is set before each setErrorItem so the
                                    ' recorded error can carry the position of the failing
                                    ' element.
                                    ErrorArrayPoint = i
                                    setErrorItem(WINDOWS_NETWORK.PrintFunction_SmbPrinterList_SmbPrinter_Index)
                                End If
                                If Not chkDefineItem(objSmbPrinter.Name, objDefObject.PrintFunction.SmbPrinterList.SmbPrinter.Name) Then
                                    ErrorArrayPoint = i
                                    setErrorItem(WINDOWS_NETWORK.PrintFunction_SmbPrinterList_SmbPrinter_Name)
                                End If
                            Next
                        End If
                    End If
                End With

                With .Wins
                    ' Enable
                    If Not chkDefineItem(.Enable, objDefObject.Wins.Enable) Then
                        setErrorItem(WINDOWS_NETWORK.Wins_Enable)
                    End If

                    ' AutoObtainSetting
                    If Not chkDefineItem(.AutoObtainSetting, objDefObject.Wins.AutoObtainSetting) Then
                        setErrorItem(WINDOWS_NETWORK.Wins_AutoObtainSetting)
                    End If

                    ' WinsServerList
                    If .WinsServerList Is Nothing Then
                        ' As with printers, Nothing for the server list is checked as a size of
                        ' "0".
                        If Not chkDefineItem("0", objDefObject.Wins.ServerList.ArraySize) Then
                            setErrorItem(WINDOWS_NETWORK.Wins_ServerList_ArraySize)
                        End If
                    Else
                        Dim selAryCnt As Integer = .WinsServerList.Count
                        If Not chkDefineItem(selAryCnt.ToString(), objDefObject.Wins.ServerList.ArraySize) Then
                            setErrorItem(WINDOWS_NETWORK.Wins_ServerList_ArraySize)
                        Else
                            For i As Integer = 0 To .WinsServerList.Count - 1
                                Dim objWinsSvr As CWinsServer = .WinsServerList(i)
                                If Not chkDefineItem(objWinsSvr.Index, objDefObject.Wins.ServerList.Server.Index) Then
                                    ErrorArrayPoint = i
                                    setErrorItem(WINDOWS_NETWORK.Wins_ServerList_Server_Index)
                                End If
                                If Not chkDefineItem(objWinsSvr.Priority, objDefObject.Wins.ServerList.Server.Priority) Then
                                    ErrorArrayPoint = i
                                    setErrorItem(WINDOWS_NETWORK.Wins_ServerList_Server_Priority)
                                End If
                                If Not chkDefineItem(objWinsSvr.IpAddress, objDefObject.Wins.ServerList.Server.IpAddress) Then
                                    ErrorArrayPoint = i
                                    setErrorItem(WINDOWS_NETWORK.Wins_ServerList_Server_IpAddress)
                                End If
                                If Not chkPattern(objWinsSvr.IpAddress, "[0-9.]+[0-9.]*") Then
                                    ErrorArrayPoint = i
                                    ' ErrorStatus is forced to FormatPattern so this entry is told
                                    ' apart from the definition failure recorded for the same key
                                    ' just above.
                                    ErrorStatus = ERR_STATUS.FormatPattern
                                    setErrorItem(WINDOWS_NETWORK.Wins_ServerList_Server_IpAddress)
                                End If
                            Next
                        End If
                    End If
                End With

                ' DirectHosting
                If Not chkDefineItem(.DirectHosting, objDefObject.DirectHosting) Then
                    setErrorItem(WINDOWS_NETWORK.Wins_DirectHosting)
                End If
            End With

            ' The result depends only on whether anything was recorded; the return value itself
            ' does not tell which field failed.
            If ErrorLists.Count > 0 Then
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        '''     正規表現パターンチェック
        ''' </summary>
        ''' <param name="tgtVal"></param>
        ''' <param name="tgtPattern"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function chkPattern(ByVal tgtVal As String, ByVal tgtPattern As String) As Boolean
            ' The pattern is wrapped in ^ and $ so the whole value must match, not just a
            ' substring. A Nothing value makes Regex.Match throw ArgumentNullException instead of
            ' returning False.
            Dim objMatch As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(tgtVal, "^" & tgtPattern & "$")
            Return objMatch.Success
        End Function

#End Region

    End Class

End Namespace
