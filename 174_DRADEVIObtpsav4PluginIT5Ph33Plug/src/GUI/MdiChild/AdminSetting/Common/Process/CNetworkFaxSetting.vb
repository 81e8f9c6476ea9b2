Namespace GUI.MdiChild.AdminSetting.Common.Process

    ''' <summary>
    ''' @theme : kernel41
    ''' @class : DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild.AdminSetting.Common.Process.CNetworkFaxSetting
    ''' @brief : This class is Network Fax Setting process
    ''' </summary>
Public Class CNetworkFaxSetting
    ''' <summary>
    ''' Get control
    ''' </summary>
    ''' <param name="objControl">control</param>
    ''' <remarks></remarks>
    Private Overloads Shared Function GetControlType(ByVal objControl As System.Windows.Forms.Control) As MfpNetworkFaxSetting
        ' CType throws InvalidCastException unless objControl is an MfpNetworkFaxSetting or
        ' derives from it. Nothing passes through as Nothing, and the first member access on it
        ' then fails. Every public method here except GetDefaultData relies on this cast.
        Return CType(objControl, MfpNetworkFaxSetting)
    End Function

    ''' <summary>
    ''' Get control
    ''' </summary>
    ''' <param name="objControl">control</param>
    ''' <param name="enmType">item type</param>
    ''' <remarks></remarks>
    Public Overloads Shared Function GetControl(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As System.Windows.Forms.Control
        ' The cast runs before the item type is checked, so a control of another type throws even
        ' for item types this method does not handle.
        Dim objCtl As MfpNetworkFaxSetting = GetControlType(objControl)

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlNetworkFax
                Return objCtl.ctlNetworkFax
        End Select
        objCtl = Nothing
        ' Any item type other than ctlNetworkFax returns Nothing.
        Return Nothing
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
        ' The settings chain is read before the item type is checked. A missing PermanentSetting
        ' or NetworkFaxPermanentInf therefore throws for every item type, not only ctlNetworkFax.
        Dim objPmInfo = objOriginalDeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlNetworkFax
                strRet = objPmInfo.NetworkFaxSetting.TypeInfo
        End Select
        objPmInfo = Nothing

        ' Any item type other than ctlNetworkFax returns an empty string.
        Return strRet
    End Function

    ''' <summary>
    ''' Get define item
    ''' </summary>
    ''' <param name="enmType">item type</param>
    ''' <remarks></remarks>
    Private Overloads Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As Define.Objects.Defines.Parameter.CDefineItem
        Return Nothing
    End Function

    ''' <summary>
    ''' Get display data
    ''' </summary>
    ''' <param name="objControl">control</param>
    ''' <param name="enmType">item type</param>
    ''' <remarks></remarks>
    Public Overloads Shared Function GetDisplayData(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
        Dim strRet As String = ""
        Dim objCtl As MfpNetworkFaxSetting = GetControlType(objControl)

        Select Case enmType

            Case CConst.TypeAdminSetting.ctlNetworkFax
                ' This uses the control's GetValue, while GetDisplayValue reads the same control
                ' through GetText.
                strRet = objCtl.ctlNetworkFax.GetValue()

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
        Dim objCtl As MfpNetworkFaxSetting = GetControlType(objControl)

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlNetworkFax
                strRet = objCtl.ctlNetworkFax.GetText()
        End Select
        objCtl = Nothing
        Return strRet
    End Function

    ''' <summary>
    ''' GUI to object
    ''' </summary>
    ''' <param name="objControl">control</param>
    ''' <param name="objDeviceAdminSetting">device admin setting info</param>
    ''' <remarks></remarks>
    Public Overloads Shared Sub GUIToObject(ByVal objControl As System.Windows.Forms.Control, _
                                            ByRef objDeviceAdminSetting As DataObjectV67.Device.CDeviceAdminSetting)
        Dim objCtl As MfpNetworkFaxSetting = GetControlType(objControl)

        ' Writing back to the setting object is left to the control's own GUIToObject; this helper
        ' adds no per-item handling.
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
    End Sub

    ''' <summary>
    ''' Visible target panel
    ''' </summary>
    ''' <param name="objControl">control</param>
    ''' <param name="enmType">item type</param>
    ''' <remarks></remarks>
    Public Overloads Shared Sub VisibleTargetPanel(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting)
        Dim objCtl As MfpNetworkFaxSetting = GetControlType(objControl)

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlNetworkFax
                ' This only ever shows the control; nothing here hides it again, and other item
                ' types leave visibility unchanged.
                objCtl.ctlNetworkFax.Visible = True
        End Select
        objCtl = Nothing
    End Sub
End Class
End Namespace
