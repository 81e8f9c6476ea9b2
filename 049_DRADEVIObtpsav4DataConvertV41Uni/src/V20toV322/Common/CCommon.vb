' Supplies a V322 EEditFlag for a given version-2 edit flag.
Namespace V20toV322.Common
    '*********************************************************************************
    '機能：
    '備考：
    '生成：2014.02.06
    '変更：
    '*********************************************************************************
    Public Class CCommon

        '*************************
        '
        ' 機能　：　EEditFlag をチェックする
        '
        ' 引数　：　
        '
        ' 戻り値：　
        '
        '*************************
        Public Shared Function GetEditFlag( _
            ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag _
            ) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag

            ' retFlag is never assigned, so the method returns the enum's default value whatever
            ' objEditFlag holds.
            Dim retFlag As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag

            Return retFlag

        End Function

    End Class

End Namespace
