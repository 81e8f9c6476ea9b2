' Checks a device's Windows network settings against a CWindowsNetwork definition through one
' Valids method. It walks the top-level fields, then the ScanFunction, PrintFunction and Wins
' groups, then DirectHosting. Each field goes through chkDefineItem with its matching definition
' entry, and a failing field's WINDOWS_NETWORK key is handed to setErrorItem. The shared
' Validater.ErrorLists is cleared on entry and its count after the walk decides the result, so
' errors must be read before the next validation call. For the printer and WINS server lists the
' count is checked first and the elements only when it passes, and chkPattern adds a
' digits-and-dots format check on WINS addresses.
Imports System.Text.RegularExpressions
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Constant
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Constant.Fixed
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Objects.DeviceInfoDetail
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Valid.Check

Namespace Define.Valid.DeviceInfoDetail

    Public Class WindowsNetwork
        Inherits CommonCheck

#Region "モニタ デバイス情報 項目定義チェックメソッド"

        Public Shared Function Valids(ByVal objCheckObject As Device.AdminSetting.Network.CWindowsNetwork, ByVal objDefObject As CWindowsNetwork) As Boolean
            Validater.ErrorLists.Clear()

            With objCheckObject
                ' WorkGroup
                If Not chkDefineItem(.WorkGroup, objDefObject.WorkGroup) Then
                    setErrorItem(WINDOWS_NETWORK.WorkGroup)
                End If
                ' Host
                If Not chkDefineItem(.Host, objDefObject.Host) Then
                    setErrorItem(WINDOWS_NETWORK.Host)
                End If
                ' Comment
                If Not chkDefineItem(.Comment, objDefObject.Comment) Then
                    setErrorItem(WINDOWS_NETWORK.Comment)
                End If
                ' Inside the nested With blocks the leading dot refers to the inner group, so
                ' .Enable here is ScanFunction.Enable, while objDefObject is still spelled out in
                ' full.
                With .ScanFunction
                    ' ScanFunction.Enable
                    If Not chkDefineItem(.Enable, objDefObject.ScanFunction.Enable) Then
                        setErrorItem(WINDOWS_NETWORK.ScanFunction_Enable)
                    End If
                    ' ScanFunction.NtlmSetting
                    If Not chkDefineItem(.NtlmSetting, objDefObject.ScanFunction.NtlmSetting) Then
                        setErrorItem(WINDOWS_NETWORK.ScanFunction_NtlmSetting)
                    End If
                    ' ScanFunction.NtlmUserAuthentication
                    If Not chkDefineItem(.NtlmUserAuthentication, objDefObject.ScanFunction.NtlmUserAuthentication) Then
                        setErrorItem(WINDOWS_NETWORK.ScanFunction_NtlmUserAuthentication)
                    End If
                End With
                With .PrintFunction
                    ' PrintFunction.Enable
                    If Not chkDefineItem(.Enable, objDefObject.PrintFunction.Enable) Then
                        setErrorItem(WINDOWS_NETWORK.PrintFunction_Enable)
                    End If
                    ' PrintFunction.SmbPrinterList
                    If .SmbPrinterList Is Nothing Then
                        ' PrintFunction.SmbPrinterList.ArraySize
                        If Not chkDefineItem("0", objDefObject.PrintFunction.SmbPrinterList.ArraySize) Then
                            ' Reached when the list is Nothing and the definition rejects an array
                            ' size of "0", so a missing list is judged exactly like an empty one.
                            setErrorItem(WINDOWS_NETWORK.PrintFunction_SmbPrinterList_ArraySize)
                        End If
                    Else
                        ' PrintFunction.SmbPrinterList.ArraySize
                        If Not chkDefineItem(.SmbPrinterList.Count.ToString(), objDefObject.PrintFunction.SmbPrinterList.ArraySize) Then
                            ' Reached when the element count as text (three printers gives "3")
                            ' fails the ArraySize definition; in that case none of the individual
                            ' printers are checked.
                            setErrorItem(WINDOWS_NETWORK.PrintFunction_SmbPrinterList_ArraySize)
                        Else
                            ' Elements are checked only after the count is accepted; before each
                            ' per-element setErrorItem, ErrorArrayPoint gets the zero-based loop
                            ' index, e.g. 1 for the second printer.
                            For loop1 As Integer = 0 To .SmbPrinterList.Count - 1
                                Dim obj As Network.Parameter.CSmbPrinter = .SmbPrinterList.Item(loop1)
                                ' PrintFunction.SmbPrinterList.SmbPrinter.Index
                                If Not chkDefineItem(obj.Index, objDefObject.PrintFunction.SmbPrinterList.SmbPrinter.Index) Then
                                    Validater.ErrorArrayPoint = loop1
                                    setErrorItem(WINDOWS_NETWORK.PrintFunction_SmbPrinterList_SmbPrinter_Index)
                                End If
                                ' PrintFunction.SmbPrinterList.SmbPrinter.Name
                                If Not chkDefineItem(obj.Name, objDefObject.PrintFunction.SmbPrinterList.SmbPrinter.Name) Then
                                    Validater.ErrorArrayPoint = loop1
                                    setErrorItem(WINDOWS_NETWORK.PrintFunction_SmbPrinterList_SmbPrinter_Name)
                                End If
                                obj = Nothing
                            Next
                        End If
                    End If
                End With
                With .Wins
                    ' Wins.Enable
                    If Not chkDefineItem(.Enable, objDefObject.Wins.Enable) Then
                        setErrorItem(WINDOWS_NETWORK.Wins_Enable)
                    End If
                    ' Wins.AutoObtainSetting
                    If Not chkDefineItem(.AutoObtainSetting, objDefObject.Wins.AutoObtainSetting) Then
                        setErrorItem(WINDOWS_NETWORK.Wins_AutoObtainSetting)
                    End If

                    ' Wins.ServerList
                    If .WinsServerList Is Nothing Then
                        ' Wins.ServerList.ArraySize
                        If Not chkDefineItem("0", objDefObject.Wins.ServerList.ArraySize) Then
                            setErrorItem(WINDOWS_NETWORK.Wins_ServerList_ArraySize)
                        End If
                    Else
                        ' Wins.ServerList.ArraySize
                        If Not chkDefineItem(.WinsServerList.Count.ToString(), objDefObject.Wins.ServerList.ArraySize) Then
                            setErrorItem(WINDOWS_NETWORK.Wins_ServerList_ArraySize)
                        Else
                            ' The WINS server list follows the same order as the printer list:
                            ' size first, then elements only when the size passes, with each
                            ' failure tagged with its index in ErrorArrayPoint.
                            For loop1 As Integer = 0 To .WinsServerList.Count - 1
                                Dim obj As Network.Parameter.CWinsServer = .WinsServerList.Item(loop1)
                                ' Wins.ServerList.Server.Index
                                If Not chkDefineItem(obj.Index, objDefObject.Wins.ServerList.Server.Index) Then
                                    Validater.ErrorArrayPoint = loop1
                                    setErrorItem(WINDOWS_NETWORK.Wins_ServerList_Server_Index)
                                End If
                                ' Wins.ServerList.Server.Priority
                                If Not chkDefineItem(obj.Priority, objDefObject.Wins.ServerList.Server.Priority) Then
                                    Validater.ErrorArrayPoint = loop1
                                    setErrorItem(WINDOWS_NETWORK.Wins_ServerList_Server_Priority)
                                End If
                                ' Wins.ServerList.Server.IpAddress
                                If Not chkDefineItem(obj.IpAddress, objDefObject.Wins.ServerList.Server.IpAddress) Then
                                    Validater.ErrorArrayPoint = loop1
                                    setErrorItem(WINDOWS_NETWORK.Wins_ServerList_Server_IpAddress)
                                End If
                                If Not chkPattern(obj.IpAddress, "[0-9.]+[0-9.]*") Then
                                    Validater.ErrorArrayPoint = loop1
                                    ' The status is set to FormatPattern before the call; an
                                    ' address failing both checks has the same item key passed to
                                    ' setErrorItem twice.
                                    Validater.ErrorStatus = ERR_STATUS.FormatPattern
                                    setErrorItem(WINDOWS_NETWORK.Wins_ServerList_Server_IpAddress)
                                End If
                                obj = Nothing
                            Next
                        End If
                    End If
                End With

                ' DirectHosting
                If Not chkDefineItem(.DirectHosting, objDefObject.DirectHosting) Then
                    setErrorItem(WINDOWS_NETWORK.Wins_DirectHosting)
                End If
            End With

            If Validater.ErrorLists.Count > 0 Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Returns True only when the whole of tgtVal matches tgtPattern, which is written without
        ''' its own anchors.
        ''' </summary>
        Private Shared Function chkPattern(ByVal tgtVal As String, ByVal tgtPattern As String) As Boolean
            Dim rtn As Boolean
            Dim m As Match

            m = Regex.Match(tgtVal, "^" & tgtPattern & "$")
            rtn = m.Success

            Return rtn
        End Function

#End Region

    End Class
End Namespace
