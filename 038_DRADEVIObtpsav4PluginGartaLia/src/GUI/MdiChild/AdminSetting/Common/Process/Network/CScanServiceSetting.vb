' Binds each scan-service admin-setting item, chosen by a CConst.TypeAdminSetting value, to its
' child control on an MfpScanServiceSetting screen and to its field in
' CDeviceAdminSetting.NetworkSetting.WebService.ScanService. Each public shared method takes a
' plain Windows.Forms.Control, casts it through GetControlType, then switches on the item type, so
' callers can treat this screen like any other admin-setting screen. InitControl sets up the five
' child controls. GetDisplayData and GetDisplayValue read them back as a saved value and as
' display text. GetDefaultData reads the same item from the original settings, and GUIToObject
' lets the screen write all its values into a settings object. For an item type outside the five
' scan-service cases, the string getters return an empty string, GetControl returns Nothing and
' VisibleTargetPanel changes nothing.
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.MdiChild.AdminSetting.Common.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Objects.Defines
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Define
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Validater
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.MdiChild.AdminSetting
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.MdiChild.AdminSetting.Network

Namespace GUI.MdiChild.AdminSetting.Common.Process.Network
Public Class CScanServiceSetting

    ''' <summary>
    ''' get control type
    ''' </summary>
    Private Shared Function GetControlType(ByVal objControl As Windows.Forms.Control) As MfpScanServiceSetting
        ' CType throws InvalidCastException when objControl is not an MfpScanServiceSetting. A
        ' Nothing argument comes back as Nothing, so the caller then fails with
        ' NullReferenceException on its first member access.
        Return CType(objControl, MfpScanServiceSetting)
    End Function

    ''' <summary>
    ''' Get control value for saving
    ''' </summary>
    Public Shared Function GetDisplayData(ByVal objControl As Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
        ' Starts as an empty string, so an enmType that no Case matches returns "" rather than
        ' Nothing.
        Dim mDisplayData As String = ""
        Dim objMfpScanServiceSetting As MfpScanServiceSetting = GetControlType(objControl)

        ' Determine the control corresponding to enmType
        ' Then, call GetValue()
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlScanServiceEnable
                ' This method and GetDisplayValue share the same five cases and differ only in
                ' calling GetValue instead of GetText, so a new item must be added to both.
                mDisplayData = objMfpScanServiceSetting.ctlScanServiceEnable.GetValue()
            Case CConst.TypeAdminSetting.ctlScanServiceScannerName
                mDisplayData = objMfpScanServiceSetting.ctlScanServiceScannerName.GetValue()
            Case CConst.TypeAdminSetting.ctlScanServicePlaceName
                mDisplayData = objMfpScanServiceSetting.ctlScanServicePlaceName.GetValue()
            Case CConst.TypeAdminSetting.ctlScanServiceScannerInfo
                mDisplayData = objMfpScanServiceSetting.ctlScanServiceScannerInfo.GetValue()
            Case CConst.TypeAdminSetting.ctlScanServiceTimeOut
                mDisplayData = objMfpScanServiceSetting.ctlScanServiceTimeOut.GetValue()
        End Select

        ' Clearing the local only drops this reference; the control on the form is untouched.
        objMfpScanServiceSetting = Nothing

        Return mDisplayData
    End Function

    ''' <summary>
    ''' Get control value for displaying
    ''' </summary>
    Public Shared Function GetDisplayValue(ByVal objControl As Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
        ' Same empty-string default as GetDisplayData for an unmatched enmType.
        Dim mChangeItem As String = ""
        Dim objMfpScanServiceSetting As MfpScanServiceSetting = GetControlType(objControl)

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlScanServiceEnable
                ' GetText gives the text shown to the user, as opposed to the GetValue result that
                ' GetDisplayData returns for saving.
                mChangeItem = objMfpScanServiceSetting.ctlScanServiceEnable.GetText()
            Case CConst.TypeAdminSetting.ctlScanServiceScannerName
                mChangeItem = objMfpScanServiceSetting.ctlScanServiceScannerName.GetText()
            Case CConst.TypeAdminSetting.ctlScanServicePlaceName
                mChangeItem = objMfpScanServiceSetting.ctlScanServicePlaceName.GetText()
            Case CConst.TypeAdminSetting.ctlScanServiceScannerInfo
                mChangeItem = objMfpScanServiceSetting.ctlScanServiceScannerInfo.GetText()
            Case CConst.TypeAdminSetting.ctlScanServiceTimeOut
                mChangeItem = objMfpScanServiceSetting.ctlScanServiceTimeOut.GetText()

        End Select

        ' Only the local reference is released here.
        objMfpScanServiceSetting = Nothing

        Return mChangeItem
    End Function

    ''' <summary>
    ''' Get the control corresponding to the item
    ''' </summary>
    Public Shared Function GetControl(ByVal objControl As Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As Windows.Forms.Control
        ' The matched cases return directly from inside the Select, so only the Case Else path
        ' clears this local.
        Dim objMfpScanServiceSetting As MfpScanServiceSetting = GetControlType(objControl)

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlScanServiceEnable
                Return objMfpScanServiceSetting.ctlScanServiceEnable
            Case CConst.TypeAdminSetting.ctlScanServiceScannerName
                Return objMfpScanServiceSetting.ctlScanServiceScannerName
            Case CConst.TypeAdminSetting.ctlScanServicePlaceName
                Return objMfpScanServiceSetting.ctlScanServicePlaceName
            Case CConst.TypeAdminSetting.ctlScanServiceScannerInfo
                Return objMfpScanServiceSetting.ctlScanServiceScannerInfo
            Case CConst.TypeAdminSetting.ctlScanServiceTimeOut
                Return objMfpScanServiceSetting.ctlScanServiceTimeOut
            Case Else
                objMfpScanServiceSetting = Nothing
                ' Callers must check for Nothing, because any item type not listed above lands
                ' here.
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Get the value from the original admin setting
    ''' </summary>
    Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Windows.Forms.Control) As String
        Dim sSaveText As String = ""
        ' The whole NetworkSetting.WebService.ScanService chain is dereferenced before the Select,
        ' so it must be present even when enmType matches no case below.
        Dim objValue As CScanService = objOriginalDeviceAdminSetting.NetworkSetting.WebService.ScanService

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlScanServiceEnable
                ' CStr on a Boolean gives "True" or "False", so an enabled service yields the
                ' string "True".
                sSaveText = CStr(objValue.IsEnable)

            Case CConst.TypeAdminSetting.ctlScanServiceScannerName
                sSaveText = objValue.ScannerName

            Case CConst.TypeAdminSetting.ctlScanServicePlaceName
                sSaveText = objValue.PlaceName

            Case CConst.TypeAdminSetting.ctlScanServiceScannerInfo
                sSaveText = objValue.ScannerInfo

            Case CConst.TypeAdminSetting.ctlScanServiceTimeOut
                sSaveText = objValue.TimeOut

        End Select

        ' Releases only the local reference to the ScanService object, which stays owned by
        ' objOriginalDeviceAdminSetting.
        objValue = Nothing

        Return sSaveText
    End Function

    ''' <summary>
    ''' Display the control of the target item
    ''' </summary>
    Public Shared Sub VisibleTargetPanel(ByVal objControl As Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting)
        Dim ctlScanServiceSetting As MfpScanServiceSetting = GetControlType(objControl)

        ' Only sets the matching control's Visible to True and never hides the others, so hiding
        ' the items that should not show is left to the caller.
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlScanServiceEnable
                ctlScanServiceSetting.ctlScanServiceEnable.Visible = True
            Case CConst.TypeAdminSetting.ctlScanServiceScannerName
                ctlScanServiceSetting.ctlScanServiceScannerName.Visible = True
            Case CConst.TypeAdminSetting.ctlScanServicePlaceName
                ctlScanServiceSetting.ctlScanServicePlaceName.Visible = True
            Case CConst.TypeAdminSetting.ctlScanServiceScannerInfo
                ctlScanServiceSetting.ctlScanServiceScannerInfo.Visible = True
            Case CConst.TypeAdminSetting.ctlScanServiceTimeOut
                ctlScanServiceSetting.ctlScanServiceTimeOut.Visible = True
        End Select

        ' Local reference released; the visibility change remains on the form.
        ctlScanServiceSetting = Nothing
    End Sub

    ''' <summary>
    ''' Set the screen values to the admin setting
    ''' </summary>
    Public Shared Sub GUIToObject(ByVal objControl As Windows.Forms.Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
        ' Delegates the whole transfer to the screen control itself, passing the settings object
        ' ByRef, so the control may replace the instance the caller holds.
        GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
    End Sub

    ''' <summary>
    ''' Initialize the screen
    ''' </summary>
    Public Shared Sub InitControl(ByVal objControl As Windows.Forms.Control, ByVal objParameterInfo As CParameterInfo)
        ' Every control gets the same ToolTip1, the same objParameterInfo and
        ' DoDispValueOnSpread.Yes.
        Dim ctlScanServiceSetting As MfpScanServiceSetting = GetControlType(objControl)

        ' Enable
        ctlScanServiceSetting.ctlScanServiceEnable.InitControl(objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, ctlScanServiceSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

        ' Scanner Name
        ctlScanServiceSetting.ctlScanServiceScannerName.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlScanServiceScannerName), PsaInputText.ControlType.ALPHANUMERIC, ctlScanServiceSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

        ' Place Name
        ctlScanServiceSetting.ctlScanServicePlaceName.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlScanServicePlaceName), PsaInputText.ControlType.ALPHANUMERIC, ctlScanServiceSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

        ' Scanner Info
        ctlScanServiceSetting.ctlScanServiceScannerInfo.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlScanServiceScannerInfo), PsaInputText.ControlType.ALPHANUMERIC, ctlScanServiceSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

        ' Time Out
        ctlScanServiceSetting.ctlScanServiceTimeOut.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlScanServiceTimeOut), PsaInputText.ControlType.ALPHANUMERIC, ctlScanServiceSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

        ' Local reference released after the five controls are set up.
        ctlScanServiceSetting = Nothing
    End Sub

    ''' <summary>
    ''' Get the definition
    ''' </summary>
    Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As CDefineItem
        ' Maps an item type to its definition under DefDeviceInfoDetail_WebService.ScanService.
        ' InitControl asks only for the four text items, and any type outside the five listed
        ' cases returns Nothing.
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlScanServiceEnable
                Return DefDeviceInfoDetail_WebService.ScanService.Enable
            Case CConst.TypeAdminSetting.ctlScanServiceScannerName
                Return DefDeviceInfoDetail_WebService.ScanService.ScannerName
            Case CConst.TypeAdminSetting.ctlScanServicePlaceName
                Return DefDeviceInfoDetail_WebService.ScanService.PlaceName
            Case CConst.TypeAdminSetting.ctlScanServiceScannerInfo
                Return DefDeviceInfoDetail_WebService.ScanService.ScannerInfo
            Case CConst.TypeAdminSetting.ctlScanServiceTimeOut
                Return DefDeviceInfoDetail_WebService.ScanService.TimeOut
            Case Else
                Return Nothing
        End Select
    End Function

End Class
End Namespace
