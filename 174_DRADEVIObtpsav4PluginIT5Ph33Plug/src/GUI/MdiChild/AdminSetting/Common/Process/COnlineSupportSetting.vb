' Links six online-support items (site name, site info, product URL, corporate URL, supply info
' and online URL) to the matching text controls of an MfpOnlineSupportSetting form. Each item is
' also linked to same-named members of the device's general contact data and of a validation
' definition table. InitControl sets up every control with its definition from GetDefineItem.
' GetDefaultData reads the stored value from the original setting object, and GetDisplayData and
' GetDisplayValue read what the control currently holds. GUIToObject hands the write-back to the
' form itself. Any item type outside the six gives an empty string, Nothing or no action.
Imports DRADEVIO.bt.psa.v4.Define
Namespace GUI.MdiChild.AdminSetting.Common.Process
Public Class COnlineSupportSetting

    ''' <summary>
    ''' Get control
    ''' </summary>
    ''' <param name="objControl">control</param>
    ''' <remarks></remarks>
    Private Overloads Shared Function GetControlType(ByVal objControl As System.Windows.Forms.Control) As MfpOnlineSupportSetting
        ' CType throws InvalidCastException unless the control is an MfpOnlineSupportSetting or
        ' derives from it, so every public method here needs that form passed in. Passing Nothing
        ' casts to Nothing, and the later member access then throws NullReferenceException.
        Return CType(objControl, MfpOnlineSupportSetting)
    End Function

    ''' <summary>
    ''' Get display data
    ''' </summary>
    ''' <param name="objControl">control</param>
    ''' <param name="enmType">item type</param>
    ''' <remarks></remarks>
    Public Overloads Shared Function GetDisplayData(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
        ' An empty string is returned for any item type that is not one of the six cases below.
        Dim strRet As String = ""
        Dim objCtl As MfpOnlineSupportSetting = GetControlType(objControl)

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlSiteName
                ' The value is read with GetValue here, while GetDisplayValue calls GetText on the
                ' same control; when adding an item, add a case to both methods so the two stay in
                ' step.
                strRet = objCtl.ctlSiteName.GetValue()
            Case CConst.TypeAdminSetting.ctlSiteInfo
                strRet = objCtl.ctlSiteInfo.GetValue()
            Case CConst.TypeAdminSetting.ctlProductURL
                strRet = objCtl.ctlProductURL.GetValue()
            Case CConst.TypeAdminSetting.ctlCorpURL
                strRet = objCtl.ctlCorpURL.GetValue()
            Case CConst.TypeAdminSetting.ctlSupplyInfo
                strRet = objCtl.ctlSupplyInfo.GetValue()
            Case CConst.TypeAdminSetting.ctlOnlineURL
                strRet = objCtl.ctlOnlineURL.GetValue()
        End Select
        objCtl = Nothing
        Return strRet
    End Function

    ''' <summary>
    ''' Get display data
    ''' </summary>
    ''' <param name="objControl">control</param>
    ''' <param name="enmType">item type</param>
    ''' <remarks></remarks>
    Public Overloads Shared Function GetDisplayValue(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
        Dim strRet As String = ""
        Dim objCtl As MfpOnlineSupportSetting = GetControlType(objControl)
        ' This follows the same mapping as GetDisplayData but reads GetText instead of GetValue,
        ' so the two methods can return different strings for the same control.
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlSiteName
                strRet = objCtl.ctlSiteName.GetText()
            Case CConst.TypeAdminSetting.ctlSiteInfo
                strRet = objCtl.ctlSiteInfo.GetText()
            Case CConst.TypeAdminSetting.ctlProductURL
                strRet = objCtl.ctlProductURL.GetText()
            Case CConst.TypeAdminSetting.ctlCorpURL
                strRet = objCtl.ctlCorpURL.GetText()
            Case CConst.TypeAdminSetting.ctlSupplyInfo
                strRet = objCtl.ctlSupplyInfo.GetText()
            Case CConst.TypeAdminSetting.ctlOnlineURL
                strRet = objCtl.ctlOnlineURL.GetText()
        End Select
        objCtl = Nothing
        Return strRet
    End Function

    ''' <summary>
    ''' Get control
    ''' </summary>
    ''' <param name="objControl">control</param>
    ''' <param name="enmType">item type</param>
    ''' <remarks></remarks>
    Public Overloads Shared Function GetControl(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As System.Windows.Forms.Control
        Dim strRet As String = ""
        Dim objCtl As MfpOnlineSupportSetting = GetControlType(objControl)

        ' Each case returns the child control directly, so callers receive the form's own instance
        ' rather than a new one.
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlSiteName
                Return objCtl.ctlSiteName
            Case CConst.TypeAdminSetting.ctlSiteInfo
                Return objCtl.ctlSiteInfo
            Case CConst.TypeAdminSetting.ctlProductURL
                Return objCtl.ctlProductURL
            Case CConst.TypeAdminSetting.ctlCorpURL
                Return objCtl.ctlCorpURL
            Case CConst.TypeAdminSetting.ctlSupplyInfo
                Return objCtl.ctlSupplyInfo
            Case CConst.TypeAdminSetting.ctlOnlineURL
                Return objCtl.ctlOnlineURL
            ' For an unknown item type the caller gets Nothing and not an exception, so callers
            ' must check the result before using it.
            Case Else
                objCtl = Nothing
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Get default data
    ''' </summary>
    ''' <param name="objOriginalDeviceAdminSetting">UI information</param>
    ''' <param name="enmType">item type</param>
    ''' <remarks></remarks>
    Public Overloads Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As DataObjectV67.Device.CDeviceAdminSetting, _
             ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As System.Windows.Forms.Control) As String
        Dim strRet As String = ""
        ' Defaults come from the original setting object, not from the control. The chain needs
        ' DeviceDetailInfo and DeviceGeneralInfo to be set, or a NullReferenceException is thrown
        ' before the Select runs.
        Dim objOnlineSupport = objOriginalDeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.GeneralContact
        ' Each item type reads the contact field of the same meaning, for example ctlProductURL
        ' reads ProductHelpUrl and ctlOnlineURL reads OnlineHelpUrl, mirroring the members
        ' returned by GetDefineItem.
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlSiteName
                strRet = objOnlineSupport.SiteName
            Case CConst.TypeAdminSetting.ctlSiteInfo
                strRet = objOnlineSupport.Info
            Case CConst.TypeAdminSetting.ctlProductURL
                strRet = objOnlineSupport.ProductHelpUrl
            Case CConst.TypeAdminSetting.ctlCorpURL
                strRet = objOnlineSupport.CorpUrl
            Case CConst.TypeAdminSetting.ctlSupplyInfo
                strRet = objOnlineSupport.SupplyInfo
            Case CConst.TypeAdminSetting.ctlOnlineURL
                strRet = objOnlineSupport.OnlineHelpUrl
        End Select
        objOnlineSupport = Nothing

        Return strRet
    End Function

    ''' <summary>
    ''' Visible target panel
    ''' </summary>
    ''' <param name="objControl">control</param>
    ''' <param name="enmType">item type</param>
    ''' <remarks></remarks>
    Public Overloads Shared Sub VisibleTargetPanel(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting)
        Dim objCtl As MfpOnlineSupportSetting = GetControlType(objControl)

        ' This only ever makes the selected control visible and never hides the others, so hiding
        ' must be done elsewhere before calling it for one item.
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlSiteName
                objCtl.ctlSiteName.Visible = True
            Case CConst.TypeAdminSetting.ctlSiteInfo
                objCtl.ctlSiteInfo.Visible = True
            Case CConst.TypeAdminSetting.ctlProductURL
                objCtl.ctlProductURL.Visible = True
            Case CConst.TypeAdminSetting.ctlCorpURL
                objCtl.ctlCorpURL.Visible = True
            Case CConst.TypeAdminSetting.ctlSupplyInfo
                objCtl.ctlSupplyInfo.Visible = True
            Case CConst.TypeAdminSetting.ctlOnlineURL
                objCtl.ctlOnlineURL.Visible = True
        End Select
        objCtl = Nothing
        Exit Sub
    End Sub

    ''' <summary>
    ''' GUI to object
    ''' </summary>
    ''' <param name="objControl">control</param>
    ''' <param name="objDeviceAdminSetting">device admin setting info</param>
    ''' <remarks></remarks>
    Public Overloads Shared Sub GUIToObject(ByVal objControl As System.Windows.Forms.Control, _
                                            ByRef objDeviceAdminSetting As DataObjectV67.Device.CDeviceAdminSetting)
        Dim objCtl As MfpOnlineSupportSetting = GetControlType(objControl)

        ' The copy from the screen into the setting object is done entirely by the form's own
        ' GUIToObject, and the ByRef reference is passed through, so the form may replace the
        ' caller's object.
        objCtl.GUIToObject(objDeviceAdminSetting)

        objCtl = Nothing
    End Sub


    ''' <summary>
    ''' Init control
    ''' </summary>
    ''' <param name="objControl">control</param>
    ''' <param name="objParameterInfo">parameter information</param>
    ''' <remarks></remarks>
    Public Overloads Shared Sub InitControl(ByVal objControl As System.Windows.Forms.Control, ByVal objParameterInfo As CParameterInfo)
        Dim objCtl As MfpOnlineSupportSetting = GetControlType(objControl)

        ' All six controls are set up the same way: plain text input, the form's shared ToolTip1,
        ' editable, and with the value shown on the spread. Only the definition item differs, and
        ' it supplies each field's own parameter rules.
        objCtl.ctlSiteName.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlSiteName), _
                                       GUI.UserComponent.PsaInputText.ControlType.Text, _
                                       objCtl.ToolTip1, objParameterInfo, _
                                       CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
        objCtl.ctlSiteInfo.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlSiteInfo), _
                                       GUI.UserComponent.PsaInputText.ControlType.Text, _
                                       objCtl.ToolTip1, objParameterInfo, _
                                       CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

        ' The URL fields are also plain Text controls, so any URL-specific check has to come from
        ' the definition item and not from the control type.
        objCtl.ctlProductURL.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlProductURL), _
                                         GUI.UserComponent.PsaInputText.ControlType.Text, _
                                         objCtl.ToolTip1, objParameterInfo, _
                                         CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
        objCtl.ctlCorpURL.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlCorpURL), _
                                      GUI.UserComponent.PsaInputText.ControlType.Text, _
                                      objCtl.ToolTip1, objParameterInfo, _
                                      CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
        objCtl.ctlSupplyInfo.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlSupplyInfo), _
                                         GUI.UserComponent.PsaInputText.ControlType.Text, _
                                         objCtl.ToolTip1, objParameterInfo, _
                                         CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

        ' InitControl passes only the six known item types to GetDefineItem, so the Case Else
        ' branch there is never reached from this method.
        objCtl.ctlOnlineURL.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlOnlineURL), _
                                        GUI.UserComponent.PsaInputText.ControlType.Text, _
                                        objCtl.ToolTip1, objParameterInfo, _
                                        CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

        objCtl = Nothing
    End Sub


    ''' <summary>
    ''' Get define item
    ''' </summary>
    ''' <param name="enmType">item type</param>
    ''' <remarks></remarks>
    Private Overloads Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As Define.Objects.Defines.Parameter.CDefineItem
        ' The definitions come from the static table DefDeviceInfoDetail_System.GeneralContact,
        ' whose member names match the data fields read in GetDefaultData, so one item type
        ' selects the same-named member in both places.
        Dim objCtlParam = Define.Validater.DefDeviceInfoDetail_System.GeneralContact
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlSiteName
                Return objCtlParam.SiteName
            Case CConst.TypeAdminSetting.ctlSiteInfo
                Return objCtlParam.Info
            Case CConst.TypeAdminSetting.ctlProductURL
                Return objCtlParam.ProductHelpUrl
            Case CConst.TypeAdminSetting.ctlCorpURL
                Return objCtlParam.CorpUrl
            Case CConst.TypeAdminSetting.ctlSupplyInfo
                Return objCtlParam.SupplyInfo
            Case CConst.TypeAdminSetting.ctlOnlineURL
                Return objCtlParam.OnlineHelpUrl
            ' Unknown item types return Nothing, and a control initialised with it would have no
            ' definition item.
            Case Else
                objCtlParam = Nothing
                Return Nothing
        End Select
    End Function
End Class
End Namespace
