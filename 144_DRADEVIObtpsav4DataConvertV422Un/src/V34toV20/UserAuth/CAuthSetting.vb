' Converts user authentication settings and Active Directory domain info from Ver3.4 to Ver2.0 in
' three steps: V34toV30, V30toV23, then the Ver2.3 library's V23toV20 converter. Ver3.0 and Ver2.3
' objects exist only as intermediates inside each call, and no state is kept between calls.
Namespace V34toV20.UserAuth

#Region "機能概要 ... メソッドの変更概要を記述します "
    ' #************************************************************************************
    ' #  機能一覧
    ' #
    ' #  1.Device基底クラスの変換
    ' #
    ' #  2.Admin設定クラス(KCDA225関連)の変換
    ' #
    ' #  3.ユーザー認証設定クラス(KCDA218関連)の変換
    ' #
    ' #  4.トラック設定(KCDA219関連）
    ' #
    ' #  5.ユーザー設定(KCDA220関連）
    ' #
    ' #  6.アドレス帳関連
    ' #
    ' #  7.機器設定関連
    ' #
    ' #************************************************************************************
#End Region

    Public Class CAuthSetting

        ''' <summary>
        ''' ユーザー認証設定のVer3.4-Ver2.0への変換
        ''' </summary>
        ''' <param name="source">変換元のユーザー認証設定(Ver3.4)</param>
        ''' <param name="dest">変換先のユーザー認証設定(Ver2.0)</param>
        Public Shared Function ConvertItem(ByVal source As _
                                           DataObjectV34.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting

            ' The two destItem locals stay Nothing and serve only as empty destinations for the
            ' intermediate steps. objWork and objV23 hold the results that flow on to the next
            ' step.
            Dim destItemV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
            Dim destItemV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            Dim objWork As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing

            objWork = V34toV30.UserAuth.CAuthSetting.ConvertItem(source, destItemV30)
            objV23 = V30toV23.UserAuth.CAuthSetting.ConvertItem(objWork, destItemV23)
            ' Unlike CWeeklyTimer.ConvertItem, no new object is created when dest is Nothing; the
            ' caller's dest, Nothing or not, goes straight to the V23toV20 converter.
            Return (DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(objV23, dest))

        End Function

        ''' <summary>
        ''' アクティブディレクトリドメイン情報のVer3.4-Ver2.0への変換
        ''' </summary>
        ''' <param name="source">変換元のアクティブディレクトリドメイン情報(Ver3.4)</param>
        ''' <returns>変換先のアクティブディレクトリドメイン情報(Ver2.0)</returns>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device. _
                            UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObject.Device. _
                    UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Read inside out, the domain info goes from Ver3.4 to Ver3.0 to Ver2.3 to Ver2.0,
            ' with no destination object at any step.
            Return (DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(V30toV23.UserAuth.CAuthSetting.ConvertList( _
                                    V34toV30.UserAuth.CAuthSetting.ConvertList(source))))

        End Function

    End Class


End Namespace
