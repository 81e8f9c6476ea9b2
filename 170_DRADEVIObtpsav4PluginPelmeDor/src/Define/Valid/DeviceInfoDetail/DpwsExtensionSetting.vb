' Checks a device's DPWS extension proxy list against the DpwsExtensionSetting part of a web
' service Define object. The list length is checked first. Only when it passes is each proxy entry
' checked field by field: index, address, SSL flag, port and directory. Before each error for an
' entry is recorded, the shared Validater.ErrorArrayPoint is set to that entry's position. All
' errors land in Validater.ErrorLists, which is cleared at the start so it reflects only this
' call.
Namespace Define.Valid.DeviceInfoDetail
    Public Class DpwsExtensionSetting
        Inherits Check.CommonCheck
        Public Shared Function Valids( _
        ByVal objCheckObject As DataObjectV62.Device.AdminSetting.Network.Parameter.CDpwsExtensionSetting, _
        ByVal objDefObject As Objects.DeviceInfoDetail.CWebServiceSetting) As Boolean

            'エラーリストのクリア
            Validater.ErrorLists.Clear()

            Dim objElementObject As DataObjectV62.Device.AdminSetting.Network.Parameter.CDpwsExtensionSetting = objCheckObject

            'ProxySettingList
            If objElementObject.ProxySettingList Is Nothing Then
                ' A missing list counts as zero entries, so the string "0" is checked against the
                ' defined ArraySize instead of the check being skipped.
                If chkDefineItem("0", _
                                 objDefObject.DpwsExtensionSetting.ProxySettingList.ArraySize) = False Then
                    '該当項目がDefineに含まれていない場合
                    Call setErrorItem(Constant.Fixed.PROXYSETTING.ProxySettingList_ArraySize)
                End If
            Else
                'A-0-1:ProxySettingList_ArraySize
                If chkDefineItem(objElementObject.ProxySettingList.Count.ToString(), _
                                 objDefObject.DpwsExtensionSetting.ProxySettingList.ArraySize) = False Then
                    '該当項目がDefineに含まれていない場合
                    Call setErrorItem(Constant.Fixed.PROXYSETTING.ProxySettingList_ArraySize)
                Else
                    ' Entries are examined only when the count matched. For example, with three
                    ' proxies the string "3" is compared to ArraySize, and on a mismatch none of
                    ' the three entries is checked.
                    For i As Integer = 0 To objElementObject.ProxySettingList.Count - 1
                        'A-0-1:ProxySettingList_ProxySetting_Index
                        With objElementObject.ProxySettingList(i)

                            If chkDefineItem(.Index, _
                                             objDefObject.DpwsExtensionSetting.ProxySettingList.ProxySetting.Index) = False Then
                                ' Storing i in Validater.ErrorArrayPoint before each setErrorItem
                                ' call makes the failing entry's position available when the error
                                ' is recorded. Every error branch in the loop repeats this step.
                                Validater.ErrorArrayPoint = i
                                Call setErrorItem(Constant.Fixed.PROXYSETTING.ProxySettingList_ProxySetting_Index)
                            End If
                            'Address
                            If chkDefineItem(.Address, _
                                             objDefObject.DpwsExtensionSetting.ProxySettingList.ProxySetting.Address) = False Then
                                Validater.ErrorArrayPoint = i
                                Call setErrorItem(Constant.Fixed.PROXYSETTING.ProxySettingList_ProxySetting_Address)
                            Else
                                ' The host name format is checked only when the address already
                                ' passed the Define check and is non-empty, so an empty address
                                ' produces no format error.
                                If Not String.IsNullOrEmpty(.Address) Then
                                    If Not checkHostName(.Address, EnumCheckOption.None) Then
                                        Validater.ErrorArrayPoint = i
                                        ' Setting ErrorStatus to FormatPattern before recording
                                        ' marks this as a format failure, distinct from the Define
                                        ' failure recorded above under the same item.
                                        Validater.ErrorStatus = Constant.Fixed.ERR_STATUS.FormatPattern
                                        Call setErrorItem(Constant.Fixed.PROXYSETTING.ProxySettingList_ProxySetting_Address)
                                    End If
                                End If
                            End If

                            'SslOn
                            If chkDefineItem(.Ssl, _
                                             objDefObject.DpwsExtensionSetting.ProxySettingList.ProxySetting.SslOn) = False Then
                                Validater.ErrorArrayPoint = i
                                Call setErrorItem(Constant.Fixed.PROXYSETTING.ProxySettingList_ProxySetting_SslOn)
                            End If
                            'PortNo
                            If chkDefineItem(.PortNo, _
                                             objDefObject.DpwsExtensionSetting.ProxySettingList.ProxySetting.PortNo) = False Then
                                Validater.ErrorArrayPoint = i
                                Call setErrorItem(Constant.Fixed.PROXYSETTING.ProxySettingList_ProxySetting_PortNo)
                            End If
                            'Directory
                            If chkDefineItem(.Directory, _
                                             objDefObject.DpwsExtensionSetting.ProxySettingList.ProxySetting.Directory) = False Then
                                Validater.ErrorArrayPoint = i
                                Call setErrorItem(Constant.Fixed.PROXYSETTING.ProxySettingList_ProxySetting_Directory)
                            End If
                        End With
                    Next

                End If
            End If

            objElementObject = Nothing


            ' False is returned when any error was recorded, including errors for single list
            ' entries.
            If Validater.ErrorLists.Count > 0 Then

                Return False
            End If

            Return True
        End Function

    End Class
End Namespace
