' Shared helpers for the bulk-copy screens. Two predicates decide which managed devices may appear
' as the copy source, and which may appear as a destination for a chosen source. The other helpers
' produce display labels, a time-stamped log file name and a configured list control. The
' destination check takes the source device so it can exclude the same host and match
' access-limited devices against the functions loaded on the source.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v3.Library.Sdk2Com
Imports DRADEVIO.bt.psa.PluginFunction.BulkCopyPlus.Library


Namespace GUI
Public Class CGuiUtility

    ''' <summary>
    ''' Hidden devices and devices without device-admin permission are rejected first. A
    ''' local-file-management device is then accepted regardless of access limits. An access-limited
    ''' device qualifies only while print or scan is suspended: for example, print suspended with
    ''' scan active gives True. A device with no access limit is always accepted.
    ''' </summary>
    Public Shared Function IsSourceTargetDevice(ByVal target As CDeviceManagementInfo) As Boolean
        If target.ShowOnList = False Then
            Return False
        End If
        If target.CanOperate(CEnumDefine.EFunction.eDeviceAdmin) = False Then
            Return False
        End If

        'local folder management mfp is source able
        If target.IsLocalFileManagement Then
            Return True
        End If

        If target.AccessLimitOn Then
            'access control mfp is source, printer or scanner suspened 
            If target.GetFunctionStatus(CEnumDefine.EFunction.ePrint) = CEnumDefine.EFunctionState.eSuspended OrElse _
               target.GetFunctionStatus(CEnumDefine.EFunction.eScan) = CEnumDefine.EFunctionState.eSuspended Then
                Return True
            End If
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Rejects hidden devices, non-admin devices, devices with IsSelected1 set,
    ''' local-file-management devices, NW2 devices when NW2 destinations are unsupported, and any
    ''' device sharing the source's HostAddress. A target without access limits then passes. An
    ''' access-limited target passes only if every function loaded on the source is suspended on it.
    ''' Example: the source loads print only, and the target has print suspended and scan active, so
    ''' the result is True; if the source also loads scan, the result is False.
    ''' </summary>
    Public Shared Function IsDestinationTargetDevice(ByVal target As CDeviceManagementInfo, ByVal source As CDeviceManagementInfo) As Boolean
        If target.ShowOnList = False Then
            Return False
        End If
        If target.CanOperate(CEnumDefine.EFunction.eDeviceAdmin) = False Then
            Return False
        End If

        If target.IsSelected1 Then
            Return False
        End If

        'local folder management mfp is not target able
        If target.IsLocalFileManagement Then
            Return False
        End If

        ' The network type is compared through its string form, so it must format exactly as NW2
        ' to be excluded.
        If CAbstractMfpAccess.NW2AsDestinationSupported = False AndAlso _
            target.TypeOfNetwork.ToString().CompareTo("NW2") = 0 Then
            Return False
        End If
        'not devices which are same ip addresses with the source device
        If (target.HostAddress = source.HostAddress) Then
            Return False
        End If
        If target.AccessLimitOn = False Then
            Return True
        End If

        Dim printfuncenable As Boolean = source.IsLoadFunction(CEnumDefine.EFunction.ePrint)
        Dim scanfuncenable As Boolean = source.IsLoadFunction(CEnumDefine.EFunction.eScan)
        If printfuncenable AndAlso target.GetFunctionStatus(CEnumDefine.EFunction.ePrint) <> CEnumDefine.EFunctionState.eSuspended Then
            Return False
        End If
        If scanfuncenable AndAlso target.GetFunctionStatus(CEnumDefine.EFunction.eScan) <> CEnumDefine.EFunctionState.eSuspended Then
            Return False
        End If
        Return True
    End Function

    Public Shared Function GetSelectedLabel(ByVal bolIsSelected As Boolean) As String
        If bolIsSelected Then
            Return CConst.LABEL_SELECT_ON
        Else
            Return CConst.LABEL_SELECT_OFF
        End If
    End Function

    Public Shared Function GetResultStatusLabel(ByVal status As CDeviceManagementInfo.EResultStatus) As String
        Select Case status
            Case CDeviceManagementInfo.EResultStatus.eCompleteSuccess
                Return My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonCompleteSuccess
            Case CDeviceManagementInfo.EResultStatus.eCompleteError
                Return My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonCompleteError
            Case Else
                Return "-"
        End Select
    End Function

    Public Shared Function GetLogFileName() As String
        ' The name is the year followed by month, day, hour, minute and second, each padded to two
        ' digits, then .log, all taken from local time. Two calls within the same second give the
        ' same name.
        Dim currentDateTime As DateTime = DateTime.Now
        Dim fileName As String() = New String() {currentDateTime.Year.ToString(), _
                                                currentDateTime.Month.ToString().PadLeft(2, "0"c), _
                                                currentDateTime.Day.ToString().PadLeft(2, "0"c), _
                                                currentDateTime.Hour.ToString().PadLeft(2, "0"c), _
                                                currentDateTime.Minute.ToString().PadLeft(2, "0"c), _
                                                currentDateTime.Second.ToString().PadLeft(2, "0"c), _
                                                ".log"}
        Return String.Concat(fileName)
    End Function

    ''' <summary>
    ''' Sets up a device list's columns (titled by their Column_ resources, else by name; the first
    ''' column shows each row's text) and returns the control that sorts it.
    ''' </summary>
    Public Shared Function InitListView(ByVal listView As ListView, ByVal ParamArray columnNames As String()) As v2.Library.GUI.ListViewLibrary.CListViewControl
        Dim control As New v2.Library.GUI.ListViewLibrary.CListViewControl
        For Each name As String In columnNames
            Dim title As String = CResourceUtility.GetResourceMessage("Column_" & name)
            control.ListViewColumnDefineCollection.Add(New v2.Library.GUI.ListViewLibrary.CListViewColumnDefine(name, If(title.StartsWith("_"), name, title), 100))
        Next
        control.InitListView(listView)
        Return control
    End Function

End Class
End Namespace
