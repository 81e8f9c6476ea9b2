' Maps an admin-setting item type to one child input control on an IPsec settings panel, so
' callers can work on a single IPsec item without knowing the panel's layout. Each public method
' casts the passed panel to MfpIpSecSetting and selects the child control for the requested
' CConst.TypeAdminSetting value. It can then read the child's value or text, return the control,
' build a default value list, make the child visible or initialize it. Writing the panel back to
' the settings object is handed to the panel's own GUIToObject. The methods share no state;
' InitControl must run before the children are read.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects.DeviceInfoDetail.Parameter.TcpipGeneral
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.UserControl

Namespace GUI.MdiChild.AdminSetting.Common.Process.Network
''' <summary>
''' Every member is Shared and keeps no fields, so each call works only on the panel control the
''' caller passes in.
''' </summary>
Public Class CIpSecSetting

    ''' <summary>
    ''' Get UserControl
    ''' </summary>
    ''' <param name="objControl">Control of panel is visible</param>
    ''' <returns>Instance of userControl</returns>
    Private Shared Function GetControlType(ByVal objControl As Control) As MfpIpSecSetting
        ' Under Option Strict the cast is explicit: a control of any other type throws
        ' InvalidCastException, and Nothing passes through as Nothing, so the caller's next member
        ' access fails instead.
        Return CType(objControl, MfpIpSecSetting)
    End Function

    ''' <summary>
    ''' Get data to display
    ''' </summary>
    ''' <param name="objControl">Control of panel is visible</param>
    ''' <param name="enmType">Type of item</param>
    Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
        ' Stays empty for any item type not listed below, so an unrelated type yields "" rather
        ' than an error, but only after the cast has already checked the control.
        Dim strData As String = ""
        Dim objCtlType As MfpIpSecSetting = GetControlType(objControl)
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlIpsecIke
                strData = objCtlType.ctlIpsecIke.GetValue()
            Case CConst.TypeAdminSetting.ctlIpsecSa
                strData = objCtlType.ctlIpsecSa.GetValue()
            Case CConst.TypeAdminSetting.ctlIpsecPfs
                strData = objCtlType.ctlIpsecPfs.GetValue()
            Case CConst.TypeAdminSetting.ctlIpsecProtocolAssign
                strData = objCtlType.ctlIpsecProtocolAssign.GetValue()
            Case CConst.TypeAdminSetting.ctlIpsecPolicy
                strData = objCtlType.ctlIpsecPolicy.GetValue()
            Case CConst.TypeAdminSetting.ctlIpsecEnable
                ' The enable item is kept by the child named ctlIpsecSetting, not by a child named
                ' after the enum member; the other methods here use the same pairing.
                strData = objCtlType.ctlIpsecSetting.GetValue()
            Case CConst.TypeAdminSetting.ctlIpsecVerificationStrengthSetting
                strData = objCtlType.ctlIpsecVerificationStrengthSetting.GetValue()
        End Select
        ' Clearing the local reference only drops this method's copy; the panel and its children
        ' are untouched.
        objCtlType = Nothing
        Return strData
    End Function

    ''' <summary>
    ''' Get display value
    ''' </summary>
    ''' <param name="objControl">Control of panel is visible</param>
    ''' <param name="enmType">Type of item</param>
    Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
        ' Same dispatch as GetDisplayData, but it calls GetText on the child instead of GetValue,
        ' so the two methods can differ for the same item.
        Dim strData As String = ""
        Dim objCtlType As MfpIpSecSetting = GetControlType(objControl)
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlIpsecIke
                strData = objCtlType.ctlIpsecIke.GetText()
            Case CConst.TypeAdminSetting.ctlIpsecSa
                strData = objCtlType.ctlIpsecSa.GetText()
            Case CConst.TypeAdminSetting.ctlIpsecPfs
                strData = objCtlType.ctlIpsecPfs.GetText()
            Case CConst.TypeAdminSetting.ctlIpsecProtocolAssign
                strData = objCtlType.ctlIpsecProtocolAssign.GetText()
            Case CConst.TypeAdminSetting.ctlIpsecPolicy
                strData = objCtlType.ctlIpsecPolicy.GetText()
            Case CConst.TypeAdminSetting.ctlIpsecEnable
                strData = objCtlType.ctlIpsecSetting.GetText()
            Case CConst.TypeAdminSetting.ctlIpsecVerificationStrengthSetting
                strData = objCtlType.ctlIpsecVerificationStrengthSetting.GetText()
        End Select
        objCtlType = Nothing
        Return strData
    End Function

    ''' <summary>
    ''' Get UserControl
    ''' </summary>
    ''' <param name="objControl">Control of panel is visible</param>
    ''' <param name="enmType">Type of item</param>
    ''' <returns>Instance of UserControl</returns>
    Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
        ' Declared without an initial value; every branch of the Select assigns it, and the Case
        ' Else branch sets Nothing.
        Dim objReturn As Control
        Dim objCtlType As MfpIpSecSetting = GetControlType(objControl)
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlIpsecIke
                objReturn = objCtlType.ctlIpsecIke
            Case CConst.TypeAdminSetting.ctlIpsecSa
                objReturn = objCtlType.ctlIpsecSa
            Case CConst.TypeAdminSetting.ctlIpsecPfs
                objReturn = objCtlType.ctlIpsecPfs
            Case CConst.TypeAdminSetting.ctlIpsecProtocolAssign
                objReturn = objCtlType.ctlIpsecProtocolAssign
            Case CConst.TypeAdminSetting.ctlIpsecPolicy
                objReturn = objCtlType.ctlIpsecPolicy
            Case CConst.TypeAdminSetting.ctlIpsecEnable
                objReturn = objCtlType.ctlIpsecSetting
            Case CConst.TypeAdminSetting.ctlIpsecVerificationStrengthSetting
                objReturn = objCtlType.ctlIpsecVerificationStrengthSetting
            ' For an item type that has no child on this panel the method returns Nothing, so
            ' callers must check the result before using it as a control.
            Case Else
                objCtlType = Nothing
                objReturn = Nothing
        End Select
        Return objReturn
    End Function

    ''' <summary>
    ''' Get default data in case undefined
    ''' </summary>
    ''' <param name="objOriginalDeviceAdminSetting">Original DeviceAdminSetting information</param>
    ''' <param name="enmType">Type of parameter</param>
    ''' <param name="objControl">Reference Control</param>
    ''' <returns>Value list of parameter received</returns>
    Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Control) As String
        ' Returned unchanged for an unlisted type, and in that case the control is never cast.
        Dim strData As String = ""
        ' The original settings object is read before the Select, so passing Nothing throws even
        ' for an item type that has no branch here.
        Dim objNetworkSetting As CDeviceNetworkSetting = objOriginalDeviceAdminSetting.NetworkSetting
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlIpsecIke
                ' Each branch casts the panel on its own and asks the child to build its value
                ' list from the device's TCP/IP general settings.
                strData = GetControlType(objControl).ctlIpsecIke.CreateValueList(objNetworkSetting.TcpipGeneral)
            Case CConst.TypeAdminSetting.ctlIpsecSa
                strData = GetControlType(objControl).ctlIpsecSa.CreateValueList(objNetworkSetting.TcpipGeneral)
            Case CConst.TypeAdminSetting.ctlIpsecPfs
                strData = GetControlType(objControl).ctlIpsecPfs.CreateValueList(objNetworkSetting.TcpipGeneral)
            Case CConst.TypeAdminSetting.ctlIpsecProtocolAssign
                strData = GetControlType(objControl).ctlIpsecProtocolAssign.CreateValueList(objNetworkSetting.TcpipGeneral)
            Case CConst.TypeAdminSetting.ctlIpsecPolicy
                strData = GetControlType(objControl).ctlIpsecPolicy.CreateValueList(objNetworkSetting.TcpipGeneral)
            Case CConst.TypeAdminSetting.ctlIpsecEnable
                strData = GetControlType(objControl).ctlIpsecSetting.CreateValueList(objNetworkSetting.TcpipGeneral)
            Case CConst.TypeAdminSetting.ctlIpsecVerificationStrengthSetting
                ' This child is the only one not given the TCP/IP settings; it gets the fixed
                ' argument True.
                strData = GetControlType(objControl).ctlIpsecVerificationStrengthSetting.CreateValueList(True)
        End Select
        objNetworkSetting = Nothing
        Return strData
    End Function

    ''' <summary>
    ''' Visible target panel
    ''' </summary>
    ''' <param name="objControl">Control of panel is visible</param>
    ''' <param name="enmType">Type of item</param>
    Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
        Dim objCtlType As MfpIpSecSetting = GetControlType(objControl)
        ' Only turns the chosen child on; nothing here hides the other children, and an unlisted
        ' type changes nothing.
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlIpsecIke
                objCtlType.ctlIpsecIke.Visible = True
            Case CConst.TypeAdminSetting.ctlIpsecSa
                objCtlType.ctlIpsecSa.Visible = True
            Case CConst.TypeAdminSetting.ctlIpsecPfs
                objCtlType.ctlIpsecPfs.Visible = True
            Case CConst.TypeAdminSetting.ctlIpsecProtocolAssign
                objCtlType.ctlIpsecProtocolAssign.Visible = True
            Case CConst.TypeAdminSetting.ctlIpsecPolicy
                objCtlType.ctlIpsecPolicy.Visible = True
            Case CConst.TypeAdminSetting.ctlIpsecEnable
                objCtlType.ctlIpsecSetting.Visible = True
            Case CConst.TypeAdminSetting.ctlIpsecVerificationStrengthSetting
                objCtlType.ctlIpsecVerificationStrengthSetting.Visible = True
        End Select
        objCtlType = Nothing
    End Sub

    ''' <summary>
    ''' Set GUI information to object
    ''' </summary>
    ''' <param name="objControl">Control of panel is visible</param>
    ''' <param name="objDeviceAdminSetting">Device admin setting information</param>
    Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
        Dim objCtlType As MfpIpSecSetting = GetControlType(objControl)
        ' All copying from the panel into the settings object is left to
        ' MfpIpSecSetting.GUIToObject; this wrapper only does the cast.
        objCtlType.GUIToObject(objDeviceAdminSetting)
    End Sub

    ''' <summary>
    ''' Initialize user control
    ''' </summary>
    ''' <param name="objControl">Control of panel is visible</param>
    ''' <param name="objParameterInfo">Parameter information</param>
    Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo)
        Dim objWork As MfpIpSecSetting = GetControlType(objControl)
        ' The first five children share the panel's ToolTip1 and the parameter info, and each gets
        ' DoDispValueOnSpread.No.
        objWork.ctlIpsecIke.InitControl(objWork.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.No)
        objWork.ctlIpsecSa.InitControl(objWork.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.No)
        objWork.ctlIpsecPfs.InitControl(objWork.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.No)
        objWork.ctlIpsecProtocolAssign.InitControl(objWork.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.No)
        objWork.ctlIpsecPolicy.InitControl(objWork.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.No)
        ' The enable child also takes the on and off messages from the parameter info, and it gets
        ' DoDispValueOnSpread.Yes.
        objWork.ctlIpsecSetting.InitControl(objParameterInfo.OnMessage, objParameterInfo.OffMessage, objWork.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
        ' This child's overload takes four leading arguments, all passed as Nothing here, before
        ' the shared tooltip, the parameter info and DoDispValueOnSpread.Yes.
        objWork.ctlIpsecVerificationStrengthSetting.InitControl(Nothing, Nothing, Nothing, Nothing, objWork.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
        objWork = Nothing
    End Sub

    ''' <summary>
    ''' Get object define
    ''' </summary>
    ''' <param name="enmType">Type of item</param>
    Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As CDefineItem
        Dim objReturn As CDefineItem
        ' Reads the IPsec definitions held by Validater for the TCP/IP general settings before it
        ' checks the item type.
        Dim objDef As CIpsec = Validater.DefDeviceInfoDetail_TcpipGeneral.Ipsec
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlIpsecEnable
                ' Only the enable item has a definition entry here; every other type falls to Case
                ' Else and returns Nothing.
                objReturn = objDef.Enable
            Case Else
                objDef = Nothing
                objReturn = Nothing
        End Select
        Return objReturn
    End Function

End Class
End Namespace
