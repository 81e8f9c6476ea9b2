Imports System.Linq
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.PSLibrary.SendData.SendDevice
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network

Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.Defines.Parameter

Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild.AdminSetting.Network

Namespace GUI.MdiChild.AdminSetting.Common.Process.Network
''' <summary>
''' Same dispatch pattern as CAndroidPanelSetting for the MfpBonjourSetting screen, covering only
''' ctlBonjourEnable and ctlBonjourName. Any other type yields an empty string, Nothing, or no
''' change.
''' </summary>
Public Class CBonjourSetting

#Region "Function for control operating"
    ''' <summary>
    ''' get type of delegate objControl
    ''' </summary>
    ''' <param name="objControl">Control delegate</param>
    ''' <returns>MfpBonjourSetting</returns>
    ''' <remarks></remarks>
    Private Shared Function GetControlType(ByVal objControl As Control) As MfpBonjourSetting
        ' CType throws InvalidCastException for any other control type and lets Nothing through,
        ' which then fails at the first member access.
        Return CType(objControl, MfpBonjourSetting)
    End Function

    ''' <summary>
    ''' get data when display data in CSV file
    ''' </summary>
    ''' <param name="objControl">control</param>
    ''' <param name="enmType">type of control</param>
    ''' <returns>data when display data in CSV file</returns>
    ''' <remarks></remarks>
    Public Shared Function GetDisplayData(ByVal objControl As Control, _
                                          ByVal enmType As CConst.TypeAdminSetting) As String

        Dim strReturn As String = ""
        Dim objMfpBonjourSetting As MfpBonjourSetting = GetControlType(objControl)

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlBonjourEnable
                strReturn = objMfpBonjourSetting.ctlBonjourEnable.GetValue
            Case CConst.TypeAdminSetting.ctlBonjourName
                strReturn = objMfpBonjourSetting.ctlBonjourName.GetValue
        End Select

        objMfpBonjourSetting = Nothing
        Return strReturn
    End Function

    ''' <summary>
    ''' get data when display data in spread.
    ''' </summary>
    ''' <param name="objControl">control</param>
    ''' <param name="enmType">type of control</param>
    ''' <returns>data when display data in spread</returns>
    ''' <remarks></remarks>
    Public Shared Function GetDisplayValue(ByVal objControl As Control, _
                                           ByVal enmType As CConst.TypeAdminSetting) As String
        Dim strReturn As String = ""
        Dim objMfpBonjourSetting As MfpBonjourSetting = GetControlType(objControl)

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlBonjourEnable
                strReturn = objMfpBonjourSetting.ctlBonjourEnable.GetText
            Case CConst.TypeAdminSetting.ctlBonjourName
                strReturn = objMfpBonjourSetting.ctlBonjourName.GetText
        End Select

        objMfpBonjourSetting = Nothing
        Return strReturn
    End Function

    ''' <summary>
    ''' get control
    ''' </summary>
    ''' <param name="objControl">All control</param>
    ''' <param name="enmType">type of control</param>
    ''' <returns>Control</returns>
    ''' <remarks></remarks>
    Public Shared Function GetControl(ByVal objControl As Control, _
                               ByVal enmType As CConst.TypeAdminSetting) As Control
        ' Returns Nothing for any type other than the two Bonjour settings, so callers must check
        ' the result.
        Dim objOjb As MfpBonjourSetting = GetControlType(objControl)
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlBonjourEnable
                Return objOjb.ctlBonjourEnable
            Case CConst.TypeAdminSetting.ctlBonjourName
                Return objOjb.ctlBonjourName
        End Select

        objOjb = Nothing
        Return Nothing
    End Function

    ''' <summary>
    ''' get default data
    ''' </summary>
    ''' <param name="objOriginalDeviceAdminSetting">CDeviceAdminSetting object. This information is the current data of device</param>
    ''' <param name="enmType">type of control</param>
    ''' <param name="objControl">All control</param>
    ''' <returns>default data from device</returns>
    ''' <remarks></remarks>
    Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, _
                                          ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As System.Windows.Forms.Control) As String
        Dim strReturn As String = ""
        ' Bonjour is read before the Select Case, so NetworkSetting must not be Nothing even for
        ' an unmatched type. Bonjour itself must be set for the two matched cases.
        Dim objNetwork As CBonjour = objOriginalDeviceAdminSetting.NetworkSetting.Bonjour

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlBonjourEnable
                ' The enable default is passed on as the text form of IsEnable, while the name is
                ' passed on as stored.
                strReturn = objNetwork.IsEnable.ToString
            Case CConst.TypeAdminSetting.ctlBonjourName
                strReturn = objNetwork.BonjourName
        End Select

        objNetwork = Nothing
        Return strReturn
    End Function

    ''' <summary>
    ''' visible target panel
    ''' </summary>
    ''' <param name="objControl">All control</param>
    ''' <param name="enmType">type of control</param>
    ''' <remarks></remarks>
    Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, _
                                         ByVal enmType As CConst.TypeAdminSetting)

        ' Only ever shows a control; it never hides one, and an unknown type changes nothing.
        Dim objBonjourSetting As MfpBonjourSetting = GetControlType(objControl)
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlBonjourEnable
                objBonjourSetting.ctlBonjourEnable.Visible = True
            Case CConst.TypeAdminSetting.ctlBonjourName
                objBonjourSetting.ctlBonjourName.Visible = True
        End Select

        objBonjourSetting = Nothing
    End Sub

    ''' <summary>
    ''' save data on GUI to CDeviceAdminSetting object 
    ''' </summary>
    ''' <param name="objControl">All control</param>
    ''' <param name="objDeviceAdminSetting">store data from UI</param>
    ''' <remarks></remarks>
    Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
        ' Writing back is done by MfpBonjourSetting.GUIToObject; this only adds the cast.
        Dim objBonJourAbility As MfpBonjourSetting = GetControlType(objControl)
        objBonJourAbility.GUIToObject(objDeviceAdminSetting)
        objBonJourAbility = Nothing
    End Sub

    ''' <summary>
    ''' init control
    ''' </summary>
    ''' <param name="objControl">All control</param>
    ''' <param name="objParameterInfo">CParameterInfo object</param>
    ''' <remarks></remarks>
    Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo)
        Dim objBonjourSetting As MfpBonjourSetting = GetControlType(objControl)

        With objBonjourSetting
            ' The enable switch is built from the on and off texts in objParameterInfo, not from a
            ' define item as the name field is.
            .ctlBonjourEnable.InitControl(objParameterInfo.OnMessage, _
                                     objParameterInfo.OffMessage, _
                                      .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            ' The name is free text limited to letters, digits and symbols, with its limits taken
            ' from the Bonjour define item.
            .ctlBonjourName.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlBonjourName), _
                PsaInputText.ControlType.AlphaNumericWithSymbol, _
                  .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
        End With

        objBonjourSetting = Nothing
    End Sub

    ''' <summary>
    ''' Get parameter of control 
    ''' </summary>
    ''' <param name="enmType">type of control</param>
    ''' <returns>parameter of control</returns>
    ''' <remarks></remarks>
    Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As CDefineItem

        ' Bonjour definitions come from DeviceInfoDetail, not from DevicePermanentSetting as for
        ' the Android panel. An unmatched type returns Nothing.
        Dim objBonjourDefine As Define.Objects.DeviceInfoDetail.CBonjour = Define.Validater.DefDeviceInfoDetail_Bonjour

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlBonjourEnable
                Return objBonjourDefine.Enable
            Case CConst.TypeAdminSetting.ctlBonjourName
                Return objBonjourDefine.BonjourName
        End Select

        objBonjourDefine = Nothing
        Return Nothing
    End Function
#End Region
End Class
End Namespace
