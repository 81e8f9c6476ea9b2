' Maps 2.0 edit flags to the 5.0 edit-flag enum.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine
Namespace V20toV50.Common

    ''' <summary>
    ''' Commonクラスの汎用データの変換を行うクラス
    ''' </summary>
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag
            ' No mapping is applied: the result stays the 5.0 enum's default value whatever flag
            ' is passed in.
            Dim oReturn As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag = Nothing
            '共通処理_編集フラグの変換

            Return oReturn

        End Function

    End Class
End Namespace
