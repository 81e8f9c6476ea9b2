' Validates a permanent network fax setting against the definition of allowed values. Each input
' field is passed with its matching definition entry to chkDefineItem, and each mismatch is
' reported through setErrorItem under its own NETWORK_FAX key. The checks never stop at the first
' failure, so one call can record several errors. Validater.ErrorLists is cleared on entry and
' read at the end, so a caller must collect one call's errors before the next Valids call clears
' them.
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Constant
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Objects.DevicePermanentSetting

Namespace Define.Valid.DevicePermanentSetting

    ''' <summary>
    ''' ネットワークFAXチェック
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NetworkFax

        Inherits Check.CommonCheck

        ''' <summary>
        ''' ネットワークFAXチェック
        ''' </summary>
        ''' <param name="objCheckObject">入力データ</param>
        ''' <param name="objDefObject">設定可能データ</param>
        ''' <returns>有効データ有無</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function Valids(ByVal objCheckObject As CNetworkFaxPermanentInf, _
                                                ByVal objDefObject As CNetworkFax) As Boolean

            'エラー属性クリア
            Validater.ErrorLists.Clear()

            With objCheckObject

                With .Report
                    'エラー一覧レポート
                    If Not chkDefineItem(.NetworkFaxError, objDefObject.Report.NetworkFaxError) Then
                        setErrorItem(NETWORK_FAX.Report_NetworkFaxError)
                    End If
                End With

                With .NetworkFaxSetting
                    'ネットワークFAX設定
                    If Not chkDefineItem(.TypeInfo, objDefObject.NetworkFaxSetting.Type) Then
                        setErrorItem(NETWORK_FAX.NetworkFaxSetting_Type)
                    End If

                    ' Adapter IP address and port are checked separately, so a bad address does
                    ' not hide a bad port. The input names (AdapterIPAddress, AdapterPortNo)
                    ' differ from the definition names (IpAddress, PortNo).
                    With .SipFax
                        'SIP FAX
                        If Not chkDefineItem(.AdapterIPAddress, objDefObject.NetworkFaxSetting.SipFax.IpAddress) Then
                            setErrorItem(NETWORK_FAX.NetworkFaxSetting_SipFax_IpAddress)
                        End If
                        If Not chkDefineItem(.AdapterPortNo, objDefObject.NetworkFaxSetting.SipFax.PortNo) Then
                            setErrorItem(NETWORK_FAX.NetworkFaxSetting_SipFax_PortNo)
                        End If
                    End With

                    If Not chkDefineItem(.CompressMono, objDefObject.NetworkFaxSetting.CompressMono) Then
                        setErrorItem(NETWORK_FAX.NetworkFaxSetting_CompressMono)
                    End If
                End With

            End With

            ' The result rests only on the error list: True when no check above added an entry,
            ' False otherwise.
            With Validater
                If .ErrorLists.Count > 0 Then
                    Return False
                Else
                    Return True
                End If
            End With

        End Function

    End Class
End Namespace
