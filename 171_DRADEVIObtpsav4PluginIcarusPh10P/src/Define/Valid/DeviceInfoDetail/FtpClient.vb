' Checks a device's FTP client settings against a definition object: the Enable flag, the proxy
' server address and port, the timeout and the port number, each through chkDefineItem. The proxy
' address also gets a format rule on its first and last characters. The result is False exactly
' when the shared Validater.ErrorLists, cleared on entry, holds entries after all checks have run.
Namespace Define.Valid.DeviceInfoDetail


    Public Class FtpClient
        Inherits Check.CommonCheck


        '=========================================================================================
        '   機能：                                                                                           
        '　引数：Nothing                                                                          
        '　戻値：NullOrInteger
        '=========================================================================================
        Public Shared Function Valids(ByVal objCheckObject As DataObjectV65.Device.AdminSetting.Network.CFtpClient, ByVal objDefObject As Objects.DeviceInfoDetail.CFtpClient) As Boolean

            'Clear ErrorList
            Validater.ErrorLists.Clear()

            With objCheckObject


                'Check enable
                If Not chkDefineItem(.Enable, objDefObject.Enable) Then setErrorItem(Constant.Fixed.FTP_CLIENT.Enable)

                With .Proxy

                    'Check Proxy Setting - Server Address
                    If Not chkDefineItem(.ServerAddress, objDefObject.Proxy.ServerAddress) Then
                        setErrorItem(Constant.Fixed.FTP_CLIENT.Proxy_ServerAddress)
                    Else

                        ' The format rule applies only after the definition check passes and the
                        ' address is non-empty. A name starting or ending with "-" or "_", such as
                        ' "-proxy" or "proxy_", is reported with FormatPattern status.
                        If Not String.IsNullOrEmpty(.ServerAddress) Then
                            If _
                                .ServerAddress.StartsWith("-") OrElse .ServerAddress.StartsWith("_") OrElse .ServerAddress.EndsWith("-") OrElse
                                .ServerAddress.EndsWith("_") Then
                                Validater.ErrorStatus = Define.Constant.Fixed.ERR_STATUS.FormatPattern
                                setErrorItem(Constant.Fixed.FTP_CLIENT.Proxy_ServerAddress)
                            End If
                        End If
                    End If

                    'Check Proxy Setting - Port No
                    If Not chkDefineItem(.PortNo, objDefObject.Proxy.PortNo) Then setErrorItem(Constant.Fixed.FTP_CLIENT.Proxy_PortNo)

                End With

                'Check TimeOut
                If Not chkDefineItem(.TimeOut, objDefObject.TimeOut) Then setErrorItem(Constant.Fixed.FTP_CLIENT.TimeOut)

                'Check PortNo
                If Not chkDefineItem(.PortNo, objDefObject.PortNo) Then setErrorItem(Constant.Fixed.FTP_CLIENT.PortNo)

            End With

            ' Returns False when any item was reported during this call.
            If Validater.ErrorLists.Count > 0 Then Return False

            Return True

        End Function


    End Class

End Namespace
