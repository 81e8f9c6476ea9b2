Namespace V345toV42.Common
#Region " 機能概要 ... メソッドの変更概要を記述します "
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

    Public Class CCommon


#Region " Enum変換関連 "

#Region " GetEditFlag () - 値設定関連（EEditFlag）フラグ変換 "
        ' #************************************************************************************
        ' #  機能      : 値設定関連（EEditFlag）の修正有無のフラグの引数からの取得
        ' #
        ' #  機能説明  : 指定された値設定関連（EEditFlag）を、引数の値設定関連（EEditFlag）からコピーする
        ' #
        ' #************************************************************************************
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag

            ' Each Case compares against a V345 member and returns the V42 member of the same
            ' name. For example, a source flag of Registered fails the first Case and comes back
            ' as the V42 Registered from the second. A value that matches no Case leaves the
            ' Select without a Return, so the function yields the V42 enum's default value,
            ' Nothing, which is its zero value.
            Select Case objEditFlag
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return (DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified)

                ' Registered is the only case here that returns something other than Modified.
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return (DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered)

                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return (DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified)

                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return (DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified)

                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return (DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified)

                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return (DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified)

                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return (DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified)

            End Select

        End Function
#End Region

#End Region


    End Class
End Namespace
