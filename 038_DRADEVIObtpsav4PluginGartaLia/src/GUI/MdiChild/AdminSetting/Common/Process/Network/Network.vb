' Static helpers let generic admin-setting code work with the FTP setting form and the IP
' filtering form, keyed by a CConst.TypeAdminSetting value instead of by control. In CFtpSetting,
' a Select Case maps that value to one of six child controls of MfpFtpSetting: proxy address,
' proxy port, FTP sending, FTP port, FTP timeout and FTP server. InitControl prepares those
' controls from define items and parameter info. GetDisplayData, GetDisplayValue, GetControl and
' VisibleTargetPanel then read or show them. GetDefaultData reads the matching value from a device
' admin-setting object, and GUIToObject copies the form into one. CIPFilteringInfo exposes the
' same method signatures over MfpIPFilteringInfo.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device

Namespace GUI.MdiChild.AdminSetting.Common.Process.Network


#Region "FtpSetting"
    ''' <summary>
    ''' Adding an FTP field means adding a matching Case to each Select Case in this class.
    ''' Otherwise that field silently falls through to the String.Empty or Nothing default.
    ''' </summary>
    Public Class CFtpSetting

        ''' <summary>
        ''' CType on a reference type throws InvalidCastException when the control is not an
        ''' MfpFtpSetting. A Nothing control passes through and then fails with
        ''' NullReferenceException at the first member access inside the callers' With blocks.
        ''' </summary>
        Private Shared Function GetControlType(ByVal objControl As System.Windows.Forms.Control) As GUI.MdiChild.AdminSetting.Network.MfpFtpSetting
            Return CType(objControl, GUI.MdiChild.AdminSetting.Network.MfpFtpSetting)
        End Function

        ''' <summary>
        ''' Reads the selected control through GetValue, while GetDisplayValue reads it through
        ''' GetText. For example, ctlFtpPortNo returns .ctlFtpPortNo.GetValue, and a setting type
        ''' outside the six Cases leaves result at String.Empty.
        ''' </summary>
        Public Shared Function GetDisplayData(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim result As String = String.Empty
            ' The With block evaluates GetControlType once, so the cast runs a single time per
            ' call and every Case reads from that same form instance.
            With GetControlType(objControl)
                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlProxyServerAddress
                        result = .ctlProxyServerAddress.GetValue
                    Case CConst.TypeAdminSetting.ctlProxyPortNo
                        result = .ctlProxyPortNo.GetValue
                    Case CConst.TypeAdminSetting.ctlFtpSending
                        result = .ctlFtpSending.GetValue
                    Case CConst.TypeAdminSetting.ctlFtpPortNo
                        result = .ctlFtpPortNo.GetValue
                    Case CConst.TypeAdminSetting.ctlFtpTimeOut
                        result = .ctlFtpTimeOut.GetValue
                    Case CConst.TypeAdminSetting.ctlFtpServer
                        result = .ctlFtpServer.GetValue
                End Select
            End With
            Return result
        End Function

        ''' <summary>
        ''' Uses the same lookup as GetDisplayData but reads each control with GetText. Callers can
        ''' therefore get both readings of one field by calling the two functions with the same
        ''' type, and an unmatched type gives String.Empty here too.
        ''' </summary>
        Public Shared Function GetDisplayValue(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim result As String = String.Empty
            With GetControlType(objControl)
                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlProxyServerAddress
                        result = .ctlProxyServerAddress.GetText
                    Case CConst.TypeAdminSetting.ctlProxyPortNo
                        result = .ctlProxyPortNo.GetText
                    Case CConst.TypeAdminSetting.ctlFtpSending
                        result = .ctlFtpSending.GetText
                    Case CConst.TypeAdminSetting.ctlFtpPortNo
                        result = .ctlFtpPortNo.GetText
                    Case CConst.TypeAdminSetting.ctlFtpTimeOut
                        result = .ctlFtpTimeOut.GetText
                    Case CConst.TypeAdminSetting.ctlFtpServer
                        result = .ctlFtpServer.GetText
                End Select
            End With
            Return result
        End Function

        ''' <summary>
        ''' Hands back the child control itself rather than its content. A type with no Case leaves
        ''' the With block and reaches the final Return Nothing, so callers must be ready for
        ''' Nothing.
        ''' </summary>
        Public Shared Function GetControl(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As System.Windows.Forms.Control
            With GetControlType(objControl)
                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlProxyServerAddress
                        Return .ctlProxyServerAddress
                    Case CConst.TypeAdminSetting.ctlProxyPortNo
                        Return .ctlProxyPortNo
                    Case CConst.TypeAdminSetting.ctlFtpSending
                        Return .ctlFtpSending
                    Case CConst.TypeAdminSetting.ctlFtpPortNo
                        Return .ctlFtpPortNo
                    Case CConst.TypeAdminSetting.ctlFtpTimeOut
                        Return .ctlFtpTimeOut
                    Case CConst.TypeAdminSetting.ctlFtpServer
                        Return .ctlFtpServer
                End Select
            End With
            Return Nothing
        End Function

        ''' <summary>
        ''' Reads from the device admin-setting object rather than from the form. The two on/off
        ''' fields come from different branches: ctlFtpSending from FtpClient.IsEnable and
        ''' ctlFtpServer from Ftpd.IsEnable, each turned into a string with ToString. The other four
        ''' come from FtpClient and its Proxy.
        ''' </summary>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As System.Windows.Forms.Control) As String
            Dim result As String = String.Empty

            ' The With expression is evaluated once, so a Nothing objOriginalDeviceAdminSetting
            ' throws here before any Case is chosen.
            With objOriginalDeviceAdminSetting.NetworkSetting
                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlProxyServerAddress
                        result = .FtpClient.Proxy.ServerAddress
                    Case CConst.TypeAdminSetting.ctlProxyPortNo
                        result = .FtpClient.Proxy.PortNo
                    Case CConst.TypeAdminSetting.ctlFtpSending
                        result = .FtpClient.IsEnable.ToString
                    Case CConst.TypeAdminSetting.ctlFtpPortNo
                        result = .FtpClient.PortNo
                    Case CConst.TypeAdminSetting.ctlFtpTimeOut
                        result = .FtpClient.TimeOut
                    Case CConst.TypeAdminSetting.ctlFtpServer
                        result = .Ftpd.IsEnable.ToString
                End Select
            End With
            Return result
        End Function

        ''' <summary>
        ''' Makes only the matching control visible and never hides the others. A control shown by
        ''' an earlier call therefore stays visible after a later call for a different type.
        ''' </summary>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting)
            With GetControlType(objControl)
                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlProxyServerAddress
                        .ctlProxyServerAddress.Visible = True
                    Case CConst.TypeAdminSetting.ctlProxyPortNo
                        .ctlProxyPortNo.Visible = True
                    Case CConst.TypeAdminSetting.ctlFtpSending
                        .ctlFtpSending.Visible = True
                    Case CConst.TypeAdminSetting.ctlFtpPortNo
                        .ctlFtpPortNo.Visible = True
                    Case CConst.TypeAdminSetting.ctlFtpTimeOut
                        .ctlFtpTimeOut.Visible = True
                    Case CConst.TypeAdminSetting.ctlFtpServer
                        .ctlFtpServer.Visible = True
                End Select
            End With
        End Sub

        ''' <summary>
        ''' Delegates the copy from controls into the device setting object to the form's own
        ''' GUIToObject. The field-by-field mapping for saving lives in MfpFtpSetting, not in this
        ''' class.
        ''' </summary>
        Public Shared Sub GUIToObject(ByVal objControl As System.Windows.Forms.Control, ByRef objDeviceAdminSetting As DataObjectV42.Device.CDeviceAdminSetting)
            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
        End Sub


        ''' <summary>
        ''' Each text field gets its define item from GetDefineItem and a PsaInputText control type:
        ''' CT_8 for the proxy address, CT_6 for both port numbers and CT_7 for the timeout. Every
        ''' field is created editable with IsReadOnly.No. All six controls share the form's ToolTip1
        ''' and use DoDispValueOnSpread.Yes.
        ''' </summary>
        Public Shared Sub InitControl(ByVal objControl As System.Windows.Forms.Control, ByVal objParameterInfo As CParameterInfo)
            With GetControlType(objControl)
                .ctlProxyServerAddress.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlProxyServerAddress), UserComponent.PsaInputText.ControlType.CT_8, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
                .ctlProxyPortNo.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlProxyPortNo), UserComponent.PsaInputText.ControlType.CT_6, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
                ' The two on/off controls, FTP sending here and FTP server below, take the
                ' parameter info's OnMessage and OffMessage labels instead of a define item and an
                ' input control type.
                .ctlFtpSending.InitControl(objParameterInfo.OnMessage, objParameterInfo.OffMessage, .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
                .ctlFtpPortNo.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlFtpPortNo), UserComponent.PsaInputText.ControlType.CT_6, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
                .ctlFtpTimeOut.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlFtpTimeOut), UserComponent.PsaInputText.ControlType.CT_7, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
                .ctlFtpServer.InitControl(objParameterInfo.OnMessage, objParameterInfo.OffMessage, .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            End With
        End Sub

        ''' <summary>
        ''' Looks up definition entries under Define.Validater.DefDeviceInfoDetail_FtpClient. The
        ''' proxy fields come from its Proxy member, and ctlFtpSending maps to Enable. ctlFtpServer,
        ''' like any type without a Case, yields Nothing.
        ''' </summary>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As Define.Objects.Defines.Parameter.CDefineItem
            With Define.Validater.DefDeviceInfoDetail_FtpClient
                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlProxyServerAddress
                        Return .Proxy.ServerAddress
                    Case CConst.TypeAdminSetting.ctlProxyPortNo
                        Return .Proxy.PortNo
                    Case CConst.TypeAdminSetting.ctlFtpSending
                        Return .Enable
                    Case CConst.TypeAdminSetting.ctlFtpPortNo
                        Return .PortNo
                    Case CConst.TypeAdminSetting.ctlFtpTimeOut
                        Return .TimeOut
                    Case CConst.TypeAdminSetting.ctlFtpServer
                        Return Nothing
                End Select
            End With
            Return Nothing
        End Function

    End Class
#End Region

    ''' <summary>
    ''' Offers the same shared-method shape as CFtpSetting, bound to the MfpIPFilteringInfo form.
    ''' </summary>
    Public Class CIPFilteringInfo
        ''-------------------------------------------------------------------
        ''Type change
        ''-------------------------------------------------------------------
        Private Shared Function GetControlType(ByVal objControl As System.Windows.Forms.Control) As GUI.MdiChild.AdminSetting.Network.MfpIPFilteringInfo
            ' The cast rule from CFtpSetting applies here: a control of another type throws
            ' InvalidCastException, and Nothing passes through unchanged.
            Return CType(objControl, GUI.MdiChild.AdminSetting.Network.MfpIPFilteringInfo)
        End Function

        Public Shared Function GetDisplayData(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim result As String = String.Empty
            With GetControlType(objControl)
                Select Case enmType

                End Select
            End With
            Return result
        End Function

        Public Shared Function GetDisplayValue(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim result As String = String.Empty
            With GetControlType(objControl)
                Select Case enmType

                End Select
            End With
            Return result
        End Function

        Public Shared Function GetControl(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As System.Windows.Forms.Control
            With GetControlType(objControl)
                Select Case enmType

                End Select
            End With
            Return Nothing
        End Function

        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As System.Windows.Forms.Control) As String
            Dim result As String = String.Empty

            With objOriginalDeviceAdminSetting
                Select Case enmType

                End Select
            End With
            Return result
        End Function

        Public Shared Sub VisibleTargetPanel(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting)
            With GetControlType(objControl)
                Select Case enmType

                End Select
            End With
        End Sub

        Public Shared Sub GUIToObject(ByVal objControl As System.Windows.Forms.Control, ByRef objDeviceAdminSetting As DataObjectV42.Device.CDeviceAdminSetting)
        End Sub

        Public Shared Sub InitControl(ByVal objControl As System.Windows.Forms.Control, ByVal objParameterInfo As CParameterInfo)
            With GetControlType(objControl)

            End With
        End Sub

        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As Define.Objects.Defines.Parameter.CDefineItem
            With enmType

            End With
            Return Nothing
        End Function

    End Class

End Namespace
