Namespace GUI.MdiChild.AdminSetting.Common.Process
''' <summary>
''' Offers the same shared methods as the other setting helpers but handles no item type. Display
''' and default data are always empty strings, and GetControl and GetDefineItem always return
''' Nothing.
''' </summary>
Public Class CNetworkInfo
    ''' <summary>
    ''' Get control
    ''' </summary>
    ''' <param name="objControl">control</param>
    ''' <remarks></remarks>
    Private Overloads Shared Function GetControlType(ByVal objControl As System.Windows.Forms.Control) As MfpNetworkInfo
        Return CType(objControl, MfpNetworkInfo)
    End Function

    ''' <summary>
    ''' Get display data
    ''' </summary>
    ''' <param name="objControl">control</param>
    ''' <param name="enmType">item type</param>
    ''' <remarks></remarks>
    Public Overloads Shared Function GetDisplayData(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
        Dim strRet As String = ""
        ' The cast still runs, so a control that is not an MfpNetworkInfo throws
        ' InvalidCastException even though the result is always an empty string.
        Dim objCtl As MfpNetworkInfo = GetControlType(objControl)

        Select Case enmType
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
        Dim objCtl As MfpNetworkInfo = GetControlType(objControl)
        Select Case enmType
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
        Dim objCtl As MfpNetworkInfo = GetControlType(objControl)
        Select Case enmType
        End Select
        objCtl = Nothing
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
        ' Neither the setting object nor the control is read, so Nothing is accepted for both.
        Dim strRet As String = ""
        Select Case enmType

        End Select
        Return strRet
    End Function

    ''' <summary>
    ''' Visible target panel
    ''' </summary>
    ''' <param name="objControl">control</param>
    ''' <param name="enmType">item type</param>
    ''' <remarks></remarks>
    Public Overloads Shared Sub VisibleTargetPanel(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting)
        ' No control is made visible for any item type, but a control of another type still throws
        ' InvalidCastException.
        Dim objCtl As MfpNetworkInfo = GetControlType(objControl)
        Select Case enmType
        End Select
        objCtl = Nothing
    End Sub

    ''' <summary>
    ''' GUI to object
    ''' </summary>
    ''' <param name="objControl">control</param>
    ''' <param name="objDeviceAdminSetting">device admin setting info</param>
    ''' <remarks></remarks>
    Public Overloads Shared Sub GUIToObject(ByVal objControl As System.Windows.Forms.Control, _
                                            ByRef objDeviceAdminSetting As DataObjectV67.Device.CDeviceAdminSetting)
    End Sub

    ''' <summary>
    ''' Init control
    ''' </summary>
    ''' <param name="objControl">control</param>
    ''' <param name="objParameterInfo">parameter information</param>
    ''' <remarks></remarks>
    Public Overloads Shared Sub InitControl(ByVal objControl As System.Windows.Forms.Control, ByVal objParameterInfo As CParameterInfo)
        ' Only the cast is done here. A control of another type throws InvalidCastException, and
        ' no control is set up.
        Dim objCtl As MfpNetworkInfo = GetControlType(objControl)

        objCtl = Nothing
    End Sub

    ''' <summary>
    ''' Get define item
    ''' </summary>
    ''' <param name="enmType">item type</param>
    ''' <remarks></remarks>
    Private Overloads Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As Define.Objects.Defines.Parameter.CDefineItem
        Select Case enmType
        End Select
        Return Nothing
    End Function
End Class
End Namespace
