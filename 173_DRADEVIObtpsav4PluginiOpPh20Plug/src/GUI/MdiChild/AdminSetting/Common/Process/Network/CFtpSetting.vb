' Connects the FTP settings panel (MfpFtpSetting) with the device admin-setting data object for
' six items: proxy server address, proxy port, FTP sending, FTP port, FTP timeout and FTP server.
' The public methods that take a panel first cast the generic Control to MfpFtpSetting through
' GetControlType. They then use a Select Case on the TypeAdminSetting value to pick the matching
' child control. InitControl gives each child control its define item or on/off texts, the shared
' tooltip and the parameter info. GetDefaultData reads original values from the NetworkSetting of
' a device admin setting instead of from the panel, and GUIToObject hands the whole write-back to
' the panel itself.
#Region "Reference (Namespace)"
Imports SysConst = DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Constants
Imports KmPsaControl = DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AdminSetting.UserControl
#End Region

Namespace GUI.MdiChild.AdminSetting.Common.Process.Network

    ''' <summary>
    ''' Stateless helper: every member is Shared and the class has no fields, so the panel and data
    ''' object passed in are the only state each call touches.
    ''' </summary>
    Public Class CFtpSetting

#Region "GUI To Object"

#Region "GetDisplayData"

        ''' <summary>
        ''' Reads one child control through its GetValue, with the control chosen by enmType; for
        ''' example, ctlFtpPortNo reads .ctlFtpPortNo.GetValue(). Any TypeAdminSetting not among the
        ''' six listed falls through the Select and leaves the empty string.
        ''' </summary>
        Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String

            Dim ftp As String = ""

            With GetControlType(objControl)
                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlProxyServerAddress
                        ftp = .ctlProxyServerAddress.GetValue()

                    Case CConst.TypeAdminSetting.ctlProxyPortNo
                        ftp = .ctlProxyPortNo.GetValue()

                    Case CConst.TypeAdminSetting.ctlFtpSending
                        ftp = .ctlFtpSending.GetValue()

                    Case CConst.TypeAdminSetting.ctlFtpPortNo
                        ftp = .ctlFtpPortNo.GetValue()

                    Case CConst.TypeAdminSetting.ctlFtpTimeOut
                        ftp = .ctlFtpTimeOut.GetValue()

                    Case CConst.TypeAdminSetting.ctlFtpServer
                        ftp = .ctlFtpServer.GetValue()
                End Select
            End With

            Return ftp
        End Function

#End Region

#Region "GetDisplayValue"

        ''' <summary>
        ''' Uses the same six-way dispatch as GetDisplayData but calls each control's GetText
        ''' instead of GetValue, so both forms can be read for one item; unmatched types again
        ''' return an empty string.
        ''' </summary>
        Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim ftp As String = ""

            With GetControlType(objControl)
                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlProxyServerAddress
                        ftp = .ctlProxyServerAddress.GetText()

                    Case CConst.TypeAdminSetting.ctlProxyPortNo
                        ftp = .ctlProxyPortNo.GetText()

                    Case CConst.TypeAdminSetting.ctlFtpSending
                        ftp = .ctlFtpSending.GetText()

                    Case CConst.TypeAdminSetting.ctlFtpPortNo
                        ftp = .ctlFtpPortNo.GetText()

                    Case CConst.TypeAdminSetting.ctlFtpTimeOut
                        ftp = .ctlFtpTimeOut.GetText()

                    Case CConst.TypeAdminSetting.ctlFtpServer
                        ftp = .ctlFtpServer.GetText()
                End Select
            End With

            Return ftp

        End Function

#End Region

#Region "GetControl"

        ''' <summary>
        ''' Returns the child control itself so callers can act on it directly; unmatched types
        ''' reach the final Return Nothing, so callers must handle Nothing.
        ''' </summary>
        Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control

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

#End Region

#Region "GetDefaultData"

        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceAdminSetting, _
                                              ByVal enmType As CConst.TypeAdminSetting, _
                                              ByVal objControl As Control) As String

            Dim ftp As String = ""

            ' The With block dereferences NetworkSetting, so objOriginalDeviceAdminSetting and its
            ' NetworkSetting must both be non-null before any case runs.
            With objOriginalDeviceAdminSetting.NetworkSetting
                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlProxyServerAddress
                        ftp = .FtpClient.Proxy.ServerAddress

                    Case CConst.TypeAdminSetting.ctlProxyPortNo
                        ftp = .FtpClient.Proxy.PortNo

                    ' The two on/off items come back as the ToString form of their IsEnable flags,
                    ' not as the flag values themselves.
                    Case CConst.TypeAdminSetting.ctlFtpSending
                        ftp = .FtpClient.IsEnable.ToString()

                    Case CConst.TypeAdminSetting.ctlFtpPortNo
                        ftp = .FtpClient.PortNo

                    Case CConst.TypeAdminSetting.ctlFtpTimeOut
                        ftp = .FtpClient.TimeOut

                    ' ctlFtpServer is the only item read from .Ftpd rather than .FtpClient.
                    Case CConst.TypeAdminSetting.ctlFtpServer
                        ftp = .Ftpd.IsEnable.ToString()
                End Select
            End With

            Return ftp

        End Function

#End Region

#End Region

#Region "Object To GUI"

#Region "VisibleTargetPanel"

        ''' <summary>
        ''' Only ever sets Visible to True on the one matched control and hides nothing, so hiding
        ''' the other controls is left to the caller.
        ''' </summary>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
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

#End Region

#End Region

#Region "GUI To Object/Object To GUI (all)"

#Region "GUIToObject"

        ''' <summary>
        ''' Delegates the whole transfer to the panel's own GUIToObject and passes the caller's
        ''' variable on; none of the per-item methods in this class take part.
        ''' </summary>
        Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceAdminSetting)

            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)

        End Sub

#End Region

#Region "InitControl"

        ''' <summary>
        ''' Configures all six child controls in one pass, each with the panel's shared ToolTip1,
        ''' the given objParameterInfo and DoDispValueOnSpread.Yes.
        ''' </summary>
        Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo)
            With GetControlType(objControl)
                ' Text controls get their define item from GetDefineItem, a CONTROL_TYPE constant
                ' and IsReadOnly.No; the proxy address uses TYPE_USER_8_STRING, both port numbers
                ' use TYPE_USER_6_STRING and the timeout uses TYPE_USER_7_STRING.
                .ctlProxyServerAddress.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlProxyServerAddress), _
                                                   KmPsaControl.UCtlAdminText.CONTROL_TYPE.TYPE_USER_8_STRING, _
                                                   .ToolTip1, _
                                                   objParameterInfo, _
                                                   CConst.IsReadOnly.No, _
                                                   CConst.DoDispValueOnSpread.Yes)

                .ctlProxyPortNo.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlProxyPortNo), _
                                            KmPsaControl.UCtlAdminText.CONTROL_TYPE.TYPE_USER_6_STRING, _
                                            .ToolTip1, _
                                            objParameterInfo, _
                                            CConst.IsReadOnly.No, _
                                            CConst.DoDispValueOnSpread.Yes)


                ' The two on/off controls take the OnMessage and OffMessage texts from
                ' objParameterInfo instead of a define item and get no read-only argument.
                .ctlFtpSending.InitControl(objParameterInfo.OnMessage, _
                                           objParameterInfo.OffMessage, _
                                           .ToolTip1, _
                                           objParameterInfo, _
                                           CConst.DoDispValueOnSpread.Yes)


                .ctlFtpPortNo.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlFtpPortNo), _
                                          KmPsaControl.UCtlAdminText.CONTROL_TYPE.TYPE_USER_6_STRING, _
                                          .ToolTip1, _
                                          objParameterInfo, _
                                          CConst.IsReadOnly.No, _
                                          CConst.DoDispValueOnSpread.Yes)

                .ctlFtpTimeOut.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlFtpTimeOut), _
                                           KmPsaControl.UCtlAdminText.CONTROL_TYPE.TYPE_USER_7_STRING, _
                                           .ToolTip1, _
                                           objParameterInfo, _
                                           CConst.IsReadOnly.No, _
                                           CConst.DoDispValueOnSpread.Yes)


                .ctlFtpServer.InitControl(objParameterInfo.OnMessage, _
                                          objParameterInfo.OffMessage, _
                                          .ToolTip1, _
                                          objParameterInfo, _
                                          CConst.DoDispValueOnSpread.Yes)

            End With
        End Sub

#End Region

#Region "GetDefineItem"

        ''' <summary>
        ''' Maps an item to its entry in Define.Validater.DefDeviceInfoDetail_FtpClient.
        ''' ctlFtpServer has no entry there and returns Nothing, as does any unlisted type.
        ''' InitControl asks this method only for the four text items.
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

#End Region

#End Region

        ''' <summary>
        ''' Casts with CType, so the caller must pass an MfpFtpSetting; any other control type
        ''' raises InvalidCastException in every public method except GetDefaultData, which reads
        ''' only the data object.
        ''' </summary>
        Private Shared Function GetControlType(ByVal objControl As Control) As DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpFtpSetting
            Return CType(objControl, DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpFtpSetting)
        End Function

    End Class

End Namespace
