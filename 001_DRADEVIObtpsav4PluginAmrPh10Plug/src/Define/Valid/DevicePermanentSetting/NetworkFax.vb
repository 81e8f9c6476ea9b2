' Compares a device's network fax permanent settings with an expected definition and reports
' whether every checked item matches. Valids clears the shared Validater.ErrorLists, then runs
' each comparison in turn through CommonCheck.chkDefineItem. For each mismatch it calls
' CommonCheck.setErrorItem with a NETWORK_FAX key. No failed check stops the later ones, so one
' call can record several mismatches. The result is True only when ErrorLists is empty at the end,
' so callers must read the list before the next Valids call clears it.
Imports System
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Valid.Check
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Validater
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Constant
Namespace Define.Valid.DevicePermanentSetting
Public Class NetworkFax
    Inherits CommonCheck
    ''' <summary>
    ''' メソッド名: Valids
    ''' 機能概要:
    ''' 初期設定クラスにて取得した値と定義クラスに設定した値とを比較し
    ''' すべて一致していればTrueを返す
    ''' 一つでも違えばエラー情報を設定しFalseを返す
    ''' </summary>
    ''' <param name="objCheckObject">データオブジェクト</param><param name="objDefObject">定義クラス</param><returns>比較結果</returns>
    Public Overloads Shared Function Valids(ByVal objCheckObject As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CNetworkFaxPermanentInf _
                                            , ByVal objDefObject As DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Objects.DevicePermanentSetting.CNetworkFax) As Boolean
        'エラー情報クリア
        Validater.ErrorLists.Clear()

        ' ErrorLists was just cleared, so any entries left by an earlier Valids call on the shared
        ' list are gone and the outcome reflects only this call's checks.
        With objCheckObject
            'レポート
            With .Report
                If Not CommonCheck.chkDefineItem(.NetworkFaxError, objDefObject.Report.NetworkFaxError) _
                Then
                    CommonCheck.setErrorItem(NETWORK_FAX.Report_NetworkFaxError)
                End If
            End With

            'ネットワークFAX設定
            With .NetworkFaxSetting
                ' The device's TypeInfo is compared with the definition's Type, since the field
                ' names differ between the two objects.
                If Not CommonCheck.chkDefineItem(.TypeInfo _
                                                 , objDefObject.NetworkFaxSetting.Type) _
                Then
                    CommonCheck.setErrorItem(NETWORK_FAX.NetworkFaxSetting_Type)
                End If

                ' Adapter IP address and port are checked separately, so a wrong port alone
                ' records only the PortNo key.
                With .SipFax

                    ' The empty Then branch behaves like the Not form above: only a mismatch
                    ' reaches setErrorItem.
                    If CommonCheck.chkDefineItem(.AdapterIPAddress _
                                                 , objDefObject.NetworkFaxSetting.SipFax.IpAddress) _
                    Then
                    Else
                        CommonCheck.setErrorItem(NETWORK_FAX.NetworkFaxSetting_SipFax_IpAddress)
                    End If

                    If CommonCheck.chkDefineItem(.AdapterPortNo _
                                                 , objDefObject.NetworkFaxSetting.SipFax.PortNo) _
                    Then
                    Else
                        CommonCheck.setErrorItem(NETWORK_FAX.NetworkFaxSetting_SipFax_PortNo)
                    End If

                End With

                ' CompressMono sits on NetworkFaxSetting itself, outside the SipFax block.
                If CommonCheck.chkDefineItem(.CompressMono _
                                             , objDefObject.NetworkFaxSetting.CompressMono) _
                Then
                Else
                    CommonCheck.setErrorItem(NETWORK_FAX.NetworkFaxSetting_CompressMono)
                End If

            End With

        End With

        ' The result depends only on whether the list holds entries after all four checks.
        If Validater.ErrorLists.Count > 0 Then
            Return False
        Else
            Return True
        End If
    End Function
End Class
End Namespace
