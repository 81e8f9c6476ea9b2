' Checks device web-service and Windows-network setting objects against definition objects, and
' reports each failing field through the shared VALIDATER state. Every Valids overload first
' clears VALIDATER.ErrorLists. It then runs chkDefineItem for each field and calls setErrorItem
' with a FIXED key when a check fails. It returns True only when the list is still empty at the
' end. Because the error list is shared and cleared on entry, a caller must read one call's errors
' before making the next call. Required text fields also get a blank test that sets ErrorStatus to
' Necessary before the error is recorded, and list fields set ErrorArrayPoint to the position of
' the failing element.
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.DeviceInfoDetail
Imports CHK = DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Valid.Check.CommonCheck
Imports FIXED = DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Constant.Fixed
Imports VALIDATER = DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Valid.Check.Validater


Namespace Define.Valid.DeviceInfoDetail
    ''' <summary>
    ''' The three Valids overloads are chosen by the type of the checked object: web service, print
    ''' service or scan service. All of them take the same CWebServiceSetting and read the matching
    ''' sub-definition from it.
    ''' </summary>
    Public Class WebService : Inherits CHK
        Public Overloads Shared Function Valids(
            ByVal objCheckObject As DataObjectV34.Device.AdminSetting.Network.Parameter.CWebService,
            ByVal objDefObject As CWebServiceSetting
        ) As Boolean
            ' Clearing first means the result reflects only this call, and any errors left from an
            ' earlier validation are discarded.
            VALIDATER.ErrorLists.Clear()

            With objCheckObject
                If Not chkDefineItem(.EnableSsl, objDefObject.WebService.EnableSsl) Then setErrorItem(FIXED.WEBSERVICE.WebService_EnableSsl)
                If Not chkDefineItem(.FriendlyName, objDefObject.WebService.FriendlyName) Then setErrorItem(FIXED.WEBSERVICE.WebService_FriendlyName)
                ' A name that passes the definition check can still be rejected here. VB's Trim
                ' turns Nothing into an empty string, so a missing name and a name of only spaces,
                ' such as "  ", both count as blank and get Necessary status.
                If Trim(.FriendlyName) = "" Then
                    VALIDATER.ErrorStatus = FIXED.ERR_STATUS.Necessary
                    setErrorItem(FIXED.WEBSERVICE.WebService_FriendlyName)
                End If
            End With

            If VALIDATER.ErrorLists.Count > 0 Then Return False
            Return True
        End Function

        Public Overloads Shared Function Valids(
            ByVal objCheckObject As DataObjectV34.Device.AdminSetting.Network.Parameter.CPrintService,
            ByVal objDefObject As CWebServiceSetting
        ) As Boolean
            VALIDATER.ErrorLists.Clear()

            With objCheckObject
                If Not chkDefineItem(.Enable, objDefObject.PrintService.Enable) Then setErrorItem(FIXED.WEBSERVICE.PrintService_Enable)
                ' When the service is off, only Enable is compared, so a disabled service with
                ' blank fields still passes.
                If .IsEnable Then
                    If Not chkDefineItem(.PrinterName, objDefObject.PrintService.PrinterName) Then setErrorItem(FIXED.WEBSERVICE.PrintService_PrinterName)
                    ' Only the printer name must be non-blank. PlaceName and PrinterInfo below are
                    ' compared with the definition but may be empty.
                    If Trim(.PrinterName) = "" Then
                        VALIDATER.ErrorStatus = FIXED.ERR_STATUS.Necessary
                        setErrorItem(FIXED.WEBSERVICE.PrintService_PrinterName)
                    End If
                    If Not chkDefineItem(.PlaceName, objDefObject.PrintService.PlaceName) Then setErrorItem(FIXED.WEBSERVICE.PrintService_PlaceName)
                    If Not chkDefineItem(.PrinterInfo, objDefObject.PrintService.PrinterInfo) Then setErrorItem(FIXED.WEBSERVICE.PrintService_PrinterInfo)
                End If
            End With

            If VALIDATER.ErrorLists.Count > 0 Then Return False
            Return True
        End Function

        Public Overloads Shared Function Valids(
            ByVal objCheckObject As DataObjectV34.Device.AdminSetting.Network.Parameter.CScanService,
            ByVal objDefObject As CWebServiceSetting
        ) As Boolean
            VALIDATER.ErrorLists.Clear()

            With objCheckObject
                If Not chkDefineItem(.Enable, objDefObject.ScanService.Enable) Then setErrorItem(FIXED.WEBSERVICE.ScanService_Enable)
                ' Unlike the print service, an enabled scan service needs all three text fields to
                ' be non-blank. TimeOut is only compared with its definition.
                If .IsEnable Then
                    If Not chkDefineItem(.ScannerName, objDefObject.ScanService.ScannerName) Then setErrorItem(FIXED.WEBSERVICE.ScanService_ScannerName)
                    If Trim(.ScannerName) = "" Then
                        VALIDATER.ErrorStatus = FIXED.ERR_STATUS.Necessary
                        setErrorItem(FIXED.WEBSERVICE.ScanService_ScannerName)
                    End If
                    If Not chkDefineItem(.PlaceName, objDefObject.ScanService.PlaceName) Then setErrorItem(FIXED.WEBSERVICE.ScanService_PlaceName)
                    If Trim(.PlaceName) = "" Then
                        VALIDATER.ErrorStatus = FIXED.ERR_STATUS.Necessary
                        setErrorItem(FIXED.WEBSERVICE.ScanService_PlaceName)
                    End If
                    If Not chkDefineItem(.ScannerInfo, objDefObject.ScanService.ScannerInfo) Then setErrorItem(FIXED.WEBSERVICE.ScanService_ScannerInfo)
                    If Trim(.ScannerInfo) = "" Then
                        VALIDATER.ErrorStatus = FIXED.ERR_STATUS.Necessary
                        setErrorItem(FIXED.WEBSERVICE.ScanService_ScannerInfo)
                    End If
                    If Not chkDefineItem(.TimeOut, objDefObject.ScanService.TimeOut) Then setErrorItem(FIXED.WEBSERVICE.ScanService_TimeOut)
                End If
            End With

            If VALIDATER.ErrorLists.Count > 0 Then Return False
            Return True
        End Function

    End Class

    Public Class WindowsNetwork : Inherits CHK
        ''' <summary>
        ''' Checks the network object section by section: the top-level names, the scan function,
        ''' the print function with its SMB printer list, WINS with its server list, and then direct
        ''' hosting. A failure in one section does not stop the later sections from being checked.
        ''' </summary>
        Public Overloads Shared Function Valids(
            ByVal objCheckObject As DataObjectV34.Device.AdminSetting.Network.CWindowsNetwork,
            ByVal objDefObject As CWindowsNetwork
        ) As Boolean
            VALIDATER.ErrorLists.Clear()
            Dim i, j As Integer

            With objCheckObject
                If Not chkDefineItem(.WorkGroup, objDefObject.WorkGroup) Then setErrorItem(FIXED.WINDOWS_NETWORK.WorkGroup)
                If Not chkDefineItem(.Host, objDefObject.Host) Then setErrorItem(FIXED.WINDOWS_NETWORK.Host)
                If Not chkDefineItem(.Comment, objDefObject.Comment) Then setErrorItem(FIXED.WINDOWS_NETWORK.Comment)

                With .ScanFunction
                    If Not chkDefineItem(.Enable, objDefObject.ScanFunction.Enable) Then setErrorItem(FIXED.WINDOWS_NETWORK.ScanFunction_Enable)
                    If Not chkDefineItem(.NtlmSetting, objDefObject.ScanFunction.NtlmSetting) Then setErrorItem(FIXED.WINDOWS_NETWORK.ScanFunction_NtlmSetting)
                    If Not chkDefineItem(.NtlmUserAuthentication, objDefObject.ScanFunction.NtlmUserAuthentication) Then setErrorItem(FIXED.WINDOWS_NETWORK.ScanFunction_NtlmUserAuthentication)
                End With

                With .PrintFunction
                    If Not chkDefineItem(.Enable, objDefObject.PrintFunction.Enable) Then setErrorItem(FIXED.WINDOWS_NETWORK.PrintFunction_Enable)

                    ' A missing list counts as zero entries, so it passes only when the
                    ' definition's ArraySize accepts "0".
                    If .SmbPrinterList Is Nothing Then
                        If Not chkDefineItem("0", objDefObject.PrintFunction.SmbPrinterList.ArraySize) Then setErrorItem(FIXED.WINDOWS_NETWORK.PrintFunction_SmbPrinterList_ArraySize)
                    Else
                        ' The element count, as text, is checked against ArraySize first. On a
                        ' mismatch, one size error is recorded and no element is examined. For
                        ' example, three printers with an accepted size are walked as i = 0, 1, 2.
                        If Not chkDefineItem(.SmbPrinterList.Count.ToString(), objDefObject.PrintFunction.SmbPrinterList.ArraySize) Then
                            setErrorItem(FIXED.WINDOWS_NETWORK.PrintFunction_SmbPrinterList_ArraySize)
                        Else
                            For i = 0 To (.SmbPrinterList.Count - 1)
                                With .SmbPrinterList.Item(i)
                                    ' ErrorArrayPoint is assigned before setErrorItem so the
                                    ' recorded error can be tied to element i. Index and Name can
                                    ' both fail for the same element, which gives two entries.
                                    If Not chkDefineItem(.Index, objDefObject.PrintFunction.SmbPrinterList.SmbPrinter.Index) Then VALIDATER.ErrorArrayPoint = i : setErrorItem(FIXED.WINDOWS_NETWORK.PrintFunction_SmbPrinterList_SmbPrinter_Index)
                                    If Not chkDefineItem(.Name, objDefObject.PrintFunction.SmbPrinterList.SmbPrinter.Name) Then VALIDATER.ErrorArrayPoint = i : setErrorItem(FIXED.WINDOWS_NETWORK.PrintFunction_SmbPrinterList_SmbPrinter_Name)
                                End With
                            Next
                        End If
                    End If
                End With

                With .Wins
                    If Not chkDefineItem(.Enable, objDefObject.Wins.Enable) Then setErrorItem(FIXED.WINDOWS_NETWORK.Wins_Enable)
                    If Not chkDefineItem(.AutoObtainSetting, objDefObject.Wins.AutoObtainSetting) Then setErrorItem(FIXED.WINDOWS_NETWORK.Wins_AutoObtainSetting)

                    ' Uses the same size-then-elements scheme as the SMB printer list, with j as
                    ' the element position.
                    If .WinsServerList Is Nothing Then
                        If Not chkDefineItem("0", objDefObject.Wins.ServerList.ArraySize) Then setErrorItem(FIXED.WINDOWS_NETWORK.Wins_ServerList_ArraySize)
                    Else
                        If Not chkDefineItem(.WinsServerList.Count.ToString(), objDefObject.Wins.ServerList.ArraySize) Then
                            setErrorItem(FIXED.WINDOWS_NETWORK.Wins_ServerList_ArraySize)
                        Else
                            For j = 0 To (.WinsServerList.Count - 1)
                                With .WinsServerList.Item(j)
                                    If Not chkDefineItem(.Index, objDefObject.Wins.ServerList.Server.Index) Then VALIDATER.ErrorArrayPoint = j : setErrorItem(FIXED.WINDOWS_NETWORK.Wins_ServerList_Server_Index)
                                    If Not chkDefineItem(.Priority, objDefObject.Wins.ServerList.Server.Priority) Then VALIDATER.ErrorArrayPoint = j : setErrorItem(FIXED.WINDOWS_NETWORK.Wins_ServerList_Server_Priority)

                                    If Not chkDefineItem(.IpAddress, objDefObject.Wins.ServerList.Server.IpAddress) Then VALIDATER.ErrorArrayPoint = j : setErrorItem(FIXED.WINDOWS_NETWORK.Wins_ServerList_Server_IpAddress)
                                    If Not chkPattern(.IpAddress, "[0-9.]+[0-9.]*") Then VALIDATER.ErrorArrayPoint = j : VALIDATER.ErrorStatus = FIXED.ERR_STATUS.FormatPattern : setErrorItem(FIXED.WINDOWS_NETWORK.Wins_ServerList_Server_IpAddress)
                                End With
                            Next
                        End If
                    End If
                End With

                ' DirectHosting is read from the outer With, so it belongs to the network object
                ' itself, even though its error key sits under the WINS group.
                If Not chkDefineItem(.DirectHosting, objDefObject.DirectHosting) Then setErrorItem(FIXED.WINDOWS_NETWORK.Wins_DirectHosting)
            End With

            If VALIDATER.ErrorLists.Count > 0 Then Return False
            Return True
        End Function

        ''' <summary>
        ''' Wraps the pattern in ^ and $ so the whole value must match, not just a part of it.
        ''' </summary>
        Private Shared Function chkPattern(ByVal tgtVal As String, ByVal tgtPattern As String) As Boolean
            Dim oMatch As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(tgtVal, "^" & tgtPattern & "$")
            Return oMatch.Success
        End Function

    End Class
End Namespace
