' Static helpers drive the fax send-authentication panel, which arrives as a plain Control and is
' cast to MfpSendAuth. Each method switches on a CConst.TypeAdminSetting value to reach the
' send-auth password child or one of the two input-twice children. For that child, a method
' initialises it, reads its value or text, returns it, shows it, or builds its default from the
' fax function info of the original device settings. Saving passes the whole settings object to
' the form's own GUIToObject. A type outside the three handled ones gives an empty string or
' Nothing, or changes nothing.
Imports DataObjects = DRADEVIO.bt.psa.v4.DataObjectV67
Imports Defs = DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.Defines.Parameter
Imports DefaultData = DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Validater.DefDevicePermanentSetting_Fax

Namespace GUI.MdiChild.AdminSetting.Common.Process.Fax
Public Class CSendAuth

    ''' <summary>
    ''' DirectCast throws InvalidCastException when given any other control type.
    ''' </summary>
    Private Shared Function GetControlType(ByVal objControl As System.Windows.Forms.Control) As AdminSetting.Fax.MfpSendAuth
        Return DirectCast(objControl, AdminSetting.Fax.MfpSendAuth)
    End Function

    ''' <summary>
    ''' Returns the stored value through GetValue. A type that is not handled returns an empty
    ''' string.
    ''' </summary>
    Public Shared Function GetDisplayData(ByVal objControl As System.Windows.Forms.Control _
                                            , ByVal enmType As CConst.TypeAdminSetting) As String
        Dim strValue As String = ""
        Dim objControlType As AdminSetting.Fax.MfpSendAuth = GetControlType(objControl)
        With objControlType
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAdminSendAuthPassword
                    strValue = .ctlAdminSendAuthPassword.GetValue
                Case CConst.TypeAdminSetting.ctlInputTwiceSend
                    strValue = .ctlInputTwiceSend.GetValue
                Case CConst.TypeAdminSetting.ctlInputTwiceRegistration
                    strValue = .ctlInputTwiceRegistration.GetValue
            End Select
        End With
        objControlType = Nothing
        Return strValue
    End Function

    ''' <summary>
    ''' Returns the shown text through GetText, using the same three-way mapping as GetDisplayData.
    ''' </summary>
    Public Shared Function GetDisplayValue(ByVal objControl As System.Windows.Forms.Control _
                                            , ByVal enmType As CConst.TypeAdminSetting) As String
        Dim strValue As String = ""
        Dim objControlType As AdminSetting.Fax.MfpSendAuth = GetControlType(objControl)
        With objControlType
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAdminSendAuthPassword
                    strValue = .ctlAdminSendAuthPassword.GetText
                Case CConst.TypeAdminSetting.ctlInputTwiceSend
                    strValue = .ctlInputTwiceSend.GetText
                Case CConst.TypeAdminSetting.ctlInputTwiceRegistration
                    strValue = .ctlInputTwiceRegistration.GetText
            End Select
        End With
        objControlType = Nothing
        Return strValue
    End Function

    ''' <summary>
    ''' The Case Else branch gives Nothing, because ctlControl has no initial value.
    ''' </summary>
    Public Shared Function GetControl(ByVal objControl As System.Windows.Forms.Control _
                                            , ByVal enmType As CConst.TypeAdminSetting) As Control
        Dim ctlControl As Control
        Dim objControlType As AdminSetting.Fax.MfpSendAuth = GetControlType(objControl)
        With objControlType
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAdminSendAuthPassword
                    ctlControl = .ctlAdminSendAuthPassword
                Case CConst.TypeAdminSetting.ctlInputTwiceSend
                    ctlControl = .ctlInputTwiceSend
                Case CConst.TypeAdminSetting.ctlInputTwiceRegistration
                    ctlControl = .ctlInputTwiceRegistration
                Case Else
                    ctlControl = Nothing
            End Select
        End With
        objControlType = Nothing
        Return ctlControl
    End Function

    ''' <summary>
    ''' Reads from FunctionInfo of the original fax settings passed in, not from the form.
    ''' </summary>
    Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As  _
                                          DataObjects.Device.CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As System.Windows.Forms.Control) As String
        Dim strValue As String = ""
        Dim objModelFunctionInfo As DataObjects.Device.AdminSetting.Permanent.Parameter.CFaxPermanentFunction = objOriginalDeviceAdminSetting.PermanentSetting.Fax.FunctionInfo
        With objModelFunctionInfo
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAdminSendAuthPassword
                    ' The password default is one composed value, built by the form's password
                    ' child from three fields: the destination-check flag, whether send auth is
                    ' enabled, and the password itself.
                    strValue = GetControlType(objControl).ctlAdminSendAuthPassword.CreateValueList(.IsDisplayDestinationCheck, .SendAuthPassword.IsEnable, .SendAuthPassword.Password)
                Case CConst.TypeAdminSetting.ctlInputTwiceSend
                    ' CStr of a Boolean gives "True" or "False" with a capital first letter. It is
                    ' not lowercased the way the multi-line sound setting is.
                    strValue = CStr(.IsInputTwiceSend)
                Case CConst.TypeAdminSetting.ctlInputTwiceRegistration
                    strValue = CStr(.IsInputTwiceRegistration)
            End Select
        End With
        objModelFunctionInfo = Nothing
        Return strValue
    End Function

    ''' <summary>
    ''' Only the chosen child is made visible. Nothing is hidden, so children shown by earlier calls
    ''' stay shown.
    ''' </summary>
    Public Shared Sub VisibleTargetPanel(ByVal objControl As System.Windows.Forms.Control _
                                            , ByVal enmType As CConst.TypeAdminSetting)
        Dim objControlType As AdminSetting.Fax.MfpSendAuth = GetControlType(objControl)
        With objControlType
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAdminSendAuthPassword
                    .ctlAdminSendAuthPassword.Visible = True
                Case CConst.TypeAdminSetting.ctlInputTwiceSend
                    .ctlInputTwiceSend.Visible = True
                Case CConst.TypeAdminSetting.ctlInputTwiceRegistration
                    .ctlInputTwiceRegistration.Visible = True
            End Select
        End With
        objControlType = Nothing
    End Sub

    ''' <summary>
    ''' Delegates all writing to the form, which fills the settings object from every child at once
    ''' rather than by type.
    ''' </summary>
    Public Shared Sub GUIToObject(ByVal objControl As System.Windows.Forms.Control  _
                                  , ByRef objDeviceAdminSetting As DataObjects.Device.CDeviceAdminSetting)
        GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
    End Sub

    ''' <summary>
    ''' The password child gets no define item, an input type of NumberAndLetterType1, and the on
    ''' and off messages. The two input-twice children are on/off switches that use the same
    ''' messages and show their value on the spread.
    ''' </summary>
    Public Shared Sub InitControl(ByVal objControl As System.Windows.Forms.Control _
                                  , ByVal objParameterInfo As CParameterInfo)
        Dim objControlType As AdminSetting.Fax.MfpSendAuth = GetControlType(objControl)

        With objControlType
            .ctlAdminSendAuthPassword.InitControl(Nothing, GUI.UserComponent.PsaInputText.ControlType.NumberAndLetterType1, .ToolTip1, objParameterInfo, objParameterInfo.OnMessage, objParameterInfo.OffMessage)
            .ctlInputTwiceSend.InitControl(objParameterInfo.OnMessage, objParameterInfo.OffMessage, .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            .ctlInputTwiceRegistration.InitControl(objParameterInfo.OnMessage, objParameterInfo.OffMessage, .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
        End With
        objControlType = Nothing
    End Sub

    ''' <summary>
    ''' Only the send-auth password type has a define item, Bind from the default fax FunctionInfo.
    ''' Every other type returns Nothing.
    ''' </summary>
    Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting _
                                            , Optional ByVal objDevice As DataObjects.CDevice = Nothing) As Defs.CDefineItem

        Dim objFunctionInfo As Define.Objects.DevicePermanentSetting.Parameter.Fax.CFaxFunctionInfo _
                = DefaultData.FunctionInfo
        With objFunctionInfo
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAdminSendAuthPassword
                    Return .Bind
                Case Else
                    objFunctionInfo = Nothing
                    Return Nothing
            End Select
        End With

    End Function

End Class
End Namespace
