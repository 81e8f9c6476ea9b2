' Validates a network fax permanent setting read from the device against the limits in a
' definition object. Valids clears the shared Validater.ErrorLists, then passes each checked field
' and its definition entry to the inherited chkDefineItem. Every failure adds the matching
' NETWORK_FAX key through setErrorItem, and checking carries on, so one call can record several
' errors. The result is False whenever the list is non-empty afterwards, so callers must read the
' list before the next Valids call clears it.
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Constant.Fixed
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Valid.Check
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.DevicePermanentSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter


Namespace Define.Valid.DevicePermanentSetting
Public Class NetworkFax
    Inherits CommonCheck

    ''' ************************************************************************************************
    ''' <summary>
    '''		ネットワークファクス設定のパラメータチェック
    ''' </summary>
    ''' <param name="objCheckObject">チェック対象オブジェクト</param>
    ''' <param name="objDefObject">定義書オブジェクト</param>
    ''' <returns>チェック結果</returns>
    ''' <remarks></remarks>
    ''' ************************************************************************************************
    Public Shared Function Valids(ByVal objCheckObject As DataObjectV65.Device.AdminSetting.Permanent.CNetworkFaxPermanentInf, _
                             ByVal objDefObject As Objects.DevicePermanentSetting.CNetworkFax) As Boolean

        'エラーリストをクリア
        Validater.ErrorLists.Clear()


        ' Fields are checked in a fixed order (report error, type, SIP adapter address and port,
        ' mono compression), and their error keys enter the list in that same order.
        With objCheckObject

            'Report
            With .Report
                If chkDefineItem(.NetworkFaxError, objDefObject.Report.NetworkFaxError) = False Then
                    '設定内容不正
                    '   →エラーを設定する
                    setErrorItem(NETWORK_FAX.Report_NetworkFaxError)
                End If
            End With
            'NetworkFaxSetting
            With .NetworkFaxSetting
                ' The device's TypeInfo is judged by the definition's Type entry, so a checked
                ' member and its definition entry do not always share a name.
                If chkDefineItem(.TypeInfo, objDefObject.NetworkFaxSetting.Type) = False Then
                    '設定内容不正
                    '   →エラーを設定する
                    setErrorItem(NETWORK_FAX.NetworkFaxSetting_Type)
                End If
                ' The adapter address and port are checked against the definition's SipFax
                ' IpAddress and PortNo entries, and each failure is recorded on its own.
                With .SipFax
                    If chkDefineItem(.AdapterIPAddress, objDefObject.NetworkFaxSetting.SipFax.IpAddress) = False Then
                        '設定内容不正
                        '   →エラーを設定する
                        setErrorItem(NETWORK_FAX.NetworkFaxSetting_SipFax_IpAddress)
                    End If
                    If chkDefineItem(.AdapterPortNo, objDefObject.NetworkFaxSetting.SipFax.PortNo) = False Then
                        '設定内容不正
                        '   →エラーを設定する
                        setErrorItem(NETWORK_FAX.NetworkFaxSetting_SipFax_PortNo)
                    End If
                End With
                If chkDefineItem(.CompressMono, objDefObject.NetworkFaxSetting.CompressMono) = False Then
                    '設定内容不正
                    '   →エラーを設定する
                    setErrorItem(NETWORK_FAX.NetworkFaxSetting_CompressMono)
                End If

            End With

        End With

        'エラーリストが０件より大きければ
        If 0 < Validater.ErrorLists.Count() Then
            'Falseを返す
            Return False
        End If

        'Trueを返す
        Return True

    End Function

End Class
End Namespace
