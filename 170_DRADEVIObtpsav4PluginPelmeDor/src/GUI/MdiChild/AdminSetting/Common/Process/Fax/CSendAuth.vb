' Maps the three administrator send-authentication fax items, named by CConst.TypeAdminSetting
' values, onto the child controls of an MfpSendAuth panel and onto the fax FunctionInfo of the
' device settings. Every public member is Shared and keeps no state of its own. Each one casts the
' passed Control with GetControlType before branching on the setting type. InitControl gives the
' password child its text mode and on/off labels, and gives the two input-twice switches their
' labels. GetDisplayData, GetDisplayValue and GetDefaultData return the current value, the shown
' text and the original value of one item, and GUIToObject leaves the writing back to the panel.
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Validater
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Objects.DevicePermanentSetting.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.MdiChild.AdminSetting.Fax
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Common
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Objects
Namespace GUI.MdiChild.AdminSetting.Common.Process.Fax
    ''' <summary>
    ''' Class Description
    ''' Module for initializing parameters of Administrator Send Password Setting
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CSendAuth

        '----------------------------------------------------<Private Function>
        ''' <summary>
        '''             Get target control
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function GetControlType(ByVal objControl As Control) As MfpSendAuth
            ' DirectCast raises InvalidCastException for any control that is not an MfpSendAuth,
            ' and returns Nothing when passed Nothing.
            GetControlType = DirectCast(objControl, MfpSendAuth)
        End Function
        '----------------------------------------------------<Function>
        ''' <summary>
        '''             Get display data
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <remarks></remarks>
        Public Shared Function GetDisplayData(ByVal objControl As Control, _
                                              ByVal enmType As CConst.TypeAdminSetting) As String
            ' Starts as an empty string, which is returned for any type other than the three
            ' handled below.
            Dim Return_GetDisplayData As String = ""

            Dim objTargetControl As MfpSendAuth = GetControlType(objControl)
            ' Each branch reads GetValue, the child's stored value, where GetDisplayValue reads
            ' GetText for the shown text.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAdminSendAuthPassword
                    Return_GetDisplayData = objTargetControl.ctlAdminSendAuthPassword.GetValue()
                Case CConst.TypeAdminSetting.ctlInputTwiceSend
                    Return_GetDisplayData = objTargetControl.ctlInputTwiceSend.GetValue()
                Case CConst.TypeAdminSetting.ctlInputTwiceRegistration
                    Return_GetDisplayData = objTargetControl.ctlInputTwiceRegistration.GetValue()
            End Select
            objTargetControl = Nothing

            Return Return_GetDisplayData

        End Function

        '----------------------------------------------------<Function>
        ''' <summary>
        '''             Get display value
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <remarks></remarks>
        Public Shared Function GetDisplayValue(ByVal objControl As Control, _
                                               ByVal enmType As CConst.TypeAdminSetting) As String
            Dim Return_GetDisplayValue As String = ""

            Dim objTargetControl As MfpSendAuth = GetControlType(objControl)

            ' Same three branches as GetDisplayData, but each reads GetText instead of GetValue.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAdminSendAuthPassword
                    Return_GetDisplayValue = objTargetControl.ctlAdminSendAuthPassword.GetText()
                Case CConst.TypeAdminSetting.ctlInputTwiceSend
                    Return_GetDisplayValue = objTargetControl.ctlInputTwiceSend.GetText()
                Case CConst.TypeAdminSetting.ctlInputTwiceRegistration
                    Return_GetDisplayValue = objTargetControl.ctlInputTwiceRegistration.GetText()
            End Select

            ' This clears only the local reference; the panel is not disposed.
            objTargetControl = Nothing

            Return Return_GetDisplayValue

        End Function

        '----------------------------------------------------<Function>
        ''' <summary>
        '''             Get target control
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetControl(ByVal objControl As Control, _
                                          ByVal enmType As CConst.TypeAdminSetting) As Control
            ' Stays Nothing for an unhandled type, so callers must test the result.
            Dim Return_GetControl As Control = Nothing
            Dim objTargetControl As MfpSendAuth = GetControlType(objControl)

            Select Case enmType
                ' The parentheses around each case value have no effect; the match is the same as
                ' in the other methods.
                Case (CConst.TypeAdminSetting.ctlAdminSendAuthPassword)
                    Return_GetControl = DirectCast(objTargetControl.ctlAdminSendAuthPassword, Control)
                Case (CConst.TypeAdminSetting.ctlInputTwiceSend)
                    Return_GetControl = DirectCast(objTargetControl.ctlInputTwiceSend, Control)
                Case (CConst.TypeAdminSetting.ctlInputTwiceRegistration)
                    Return_GetControl = DirectCast(objTargetControl.ctlInputTwiceRegistration, Control)
            End Select
            objTargetControl = Nothing

            Return Return_GetControl

        End Function

        '----------------------------------------------------<Function>
        ''' <summary>
        '''             Get default data
        ''' </summary>
        ''' <param name="objOriginalDeviceAdminSetting"></param>
        ''' <param name="enmType"></param>
        ''' <param name="objControl"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As DataObjectV62.Device.CDeviceAdminSetting, _
                                              ByVal enmType As CConst.TypeAdminSetting, _
                                              ByVal objControl As Control) As String
            Dim Return_GetDefaultData As String = ""
            ' Values come from the original settings. objOriginalDeviceAdminSetting and its
            ' PermanentSetting.Fax chain are dereferenced for every type, so none of them may be
            ' Nothing.
            Dim objAdminSetting As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CFaxPermanentFunction = objOriginalDeviceAdminSetting.PermanentSetting.Fax.FunctionInfo

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAdminSendAuthPassword
                    ' The password default is not a single field. The child's CreateValueList
                    ' builds one value from the destination-check flag, the send-password enable
                    ' flag and the password, so this is the only branch that needs objControl.
                    Return_GetDefaultData = GetControlType(objControl).ctlAdminSendAuthPassword.CreateValueList(objAdminSetting.IsDisplayDestinationCheck, objAdminSetting.SendAuthPassword.IsEnable, objAdminSetting.SendAuthPassword.Password)
                Case CConst.TypeAdminSetting.ctlInputTwiceSend
                    ' CStr of a Boolean gives "True" or "False" with a capital first letter, and
                    ' nothing here changes that case.
                    Return_GetDefaultData = CStr(objAdminSetting.IsInputTwiceSend)
                Case CConst.TypeAdminSetting.ctlInputTwiceRegistration
                    Return_GetDefaultData = CStr(objAdminSetting.IsInputTwiceRegistration)
            End Select

            objAdminSetting = Nothing

            Return Return_GetDefaultData

        End Function
        '----------------------------------------------------<Sub>
        ''' <summary>
        '''             Visible target Panel
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <remarks></remarks>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, _
                                             ByVal enmType As CConst.TypeAdminSetting)

            Dim objTargetControl As MfpSendAuth = GetControlType(objControl)

            ' Visible is only ever set to True; an unmatched type changes nothing.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAdminSendAuthPassword
                    objTargetControl.ctlAdminSendAuthPassword.Visible = True
                Case CConst.TypeAdminSetting.ctlInputTwiceSend
                    objTargetControl.ctlInputTwiceSend.Visible = True
                Case CConst.TypeAdminSetting.ctlInputTwiceRegistration
                    objTargetControl.ctlInputTwiceRegistration.Visible = True
            End Select
            objTargetControl = Nothing

        End Sub

        '----------------------------------------------------<Sub>
        ''' <summary>
        '''             Call function GUIToObject()
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="objDeviceAdminSetting"></param>
        ''' <remarks></remarks>
        Public Shared Sub GUIToObject(ByVal objControl As Control, _
                                      ByRef objDeviceAdminSetting As DataObjectV62.Device.CDeviceAdminSetting)

            ' The panel's own GUIToObject does the writing back. Because objDeviceAdminSetting is
            ' passed ByRef, the panel can replace the caller's object as well as change its
            ' fields.
            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)

        End Sub

        '----------------------------------------------------<Sub>
        ''' <summary>
        '''             Init Fax Panel
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="objParameterInfo"></param>
        ''' <remarks></remarks>
        Public Shared Sub InitControl(ByVal objControl As Control, _
                                      ByVal objParameterInfo As CParameterInfo)

            Dim objTargetControl As MfpSendAuth = GetControlType(objControl)

            ' The password child gets no define item (Nothing) and the AdminSendPasswordType text
            ' mode, plus the OnMessage and OffMessage labels. It is not given DoDispValueOnSpread.
            objTargetControl.ctlAdminSendAuthPassword.InitControl(Nothing, UCtlAdminText.ControlType.AdminSendPasswordType, objTargetControl.ToolTip1, objParameterInfo, objParameterInfo.OnMessage, objParameterInfo.OffMessage)
            ' Both input-twice switches use the same OnMessage/OffMessage labels and are given
            ' DoDispValueOnSpread.Yes.
            objTargetControl.ctlInputTwiceSend.InitControl(objParameterInfo.OnMessage, objParameterInfo.OffMessage, objTargetControl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            objTargetControl.ctlInputTwiceRegistration.InitControl(objParameterInfo.OnMessage, objParameterInfo.OffMessage, objTargetControl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)


            objTargetControl = Nothing

        End Sub
        '----------------------------------------------------<Function>
        ''' <summary>
        '''             Get Control Component
        ''' </summary>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting, _
                                              Optional ByVal objDevice As DataObjectV62.CDevice = Nothing) As CDefineItem

            ' The items come from DefDevicePermanentSetting_Fax.FunctionInfo.
            Dim objPermanentFax As DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Objects.DevicePermanentSetting.Parameter.Fax.CFaxFunctionInfo = DefDevicePermanentSetting_Fax.FunctionInfo

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAdminSendAuthPassword
                    ' Only the password item has a define item, Bind; every other type ends with
                    ' Nothing.
                    Return objPermanentFax.Bind
            End Select

            objPermanentFax = Nothing

            ' Reached for every type except ctlAdminSendAuthPassword.
            Return Nothing

        End Function

    End Class

End Namespace
