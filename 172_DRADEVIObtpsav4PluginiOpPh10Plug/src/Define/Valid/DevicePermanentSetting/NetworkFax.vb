' Checks a network fax permanent setting object field by field against the matching entries of a
' definition object, and reports whether every field passed. Valids first empties the shared
' Validater.ErrorLists. For each field it then calls the inherited chkDefineItem with the value
' and its definition, and on a False result calls setErrorItem with that field's NETWORK_FAX key.
' No check returns early, so one call can record several failures. The Boolean result is read from
' the count of the shared list, so a caller must read the errors before another Valids call clears
' them.
Namespace Define.Valid.DevicePermanentSetting
    ''' <summary>
    ''' ネットワークファクスの範囲チェッククラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NetworkFax
        Inherits DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Valid.Check.CommonCheck

#Region " CheckValid "
        ''' <summary>
        ''' ネットワークファクスの範囲チェック
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象のネットワーク設定</param>
        ''' <param name="objDefObject">定数クラスのネットワーク設定</param>
        ''' <returns>（True:チェック成功 / False:チェック失敗）</returns>
        ''' <remarks></remarks>
        Public Shared Function Valids(ByVal objCheckObject As DataObjectV40.Device.AdminSetting.Permanent.CNetworkFaxPermanentInf _
                                      , ByVal objDefObject As DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Objects.DevicePermanentSetting.CNetworkFax) As Boolean

            ' エラーリストの初期化
            Validater.ErrorLists.Clear()

            '■ NETWORK_FAX =========================================================================
            With objCheckObject

                '--------------------------------------------------
                ' レポート設定（レポートの出力）
                '--------------------------------------------------
                With .Report
                    ' ネットワークファクスエラー
                    If Not chkDefineItem(.NetworkFaxError, objDefObject.Report.NetworkFaxError) Then
                        ' The report error-output flag is checked first, and a failure here does
                        ' not stop the setting-type and adapter checks below.
                        setErrorItem(DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Constant.Fixed.NETWORK_FAX.Report_NetworkFaxError)
                    End If
                End With


                '--------------------------------------------------
                ' ネットワーク設定種別
                '--------------------------------------------------
                With .NetworkFaxSetting
                    ' 種別
                    If Not chkDefineItem(.TypeInfo, objDefObject.NetworkFaxSetting.Type) Then
                        ' The checked object's TypeInfo is paired with the definition's Type
                        ' entry, because the field names differ between the two object models.
                        setErrorItem(DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Constant.Fixed.NETWORK_FAX.NetworkFaxSetting_Type)
                    End If

                    ' アダプタ情報(SIP設定)
                    With .SipFax

                        ' 本製品に適用するアダプタのIPアドレス
                        If Not chkDefineItem(.AdapterIPAddress, objDefObject.NetworkFaxSetting.SipFax.IpAddress) Then
                            ' The SIP adapter address and port are checked whatever value the type
                            ' holds, since no branch on TypeInfo guards this block.
                            setErrorItem(DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Constant.Fixed.NETWORK_FAX.NetworkFaxSetting_SipFax_IpAddress)
                        End If

                        ' 本製品に適用するアダプタの制御用ポート番号
                        If Not chkDefineItem(.AdapterPortNo, objDefObject.NetworkFaxSetting.SipFax.PortNo) Then
                            setErrorItem(DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Constant.Fixed.NETWORK_FAX.NetworkFaxSetting_SipFax_PortNo)
                        End If
                    End With

                    ' MH/MR/MMRの圧縮
                    If Not chkDefineItem(.CompressMono, objDefObject.NetworkFaxSetting.CompressMono) Then
                        ' As the last field checked, a failure here still records its key even
                        ' when earlier fields already failed, so a bad port and a bad compression
                        ' value together leave two keys recorded.
                        setErrorItem(DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Constant.Fixed.NETWORK_FAX.NetworkFaxSetting_CompressMono)
                    End If

                End With
            End With
            '==========================================================================================

            ' エラーの状況をチェック
            If Validater.ErrorLists.Count > 0 Then
                ' 何れかの項目にエラーがあった場合
                Return False
            End If

            ' 全てOKの場合
            Return True

        End Function

#End Region

    End Class
End Namespace
