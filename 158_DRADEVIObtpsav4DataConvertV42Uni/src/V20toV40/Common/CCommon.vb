Imports CONV40 = DRADEVIO.bt.psa.v4.DataConvertV40
Imports DO_V20 = DRADEVIO.bt.psa.v2.DataObject.Device.Common

Namespace V20toV40.Common
    ''' <summary>
    ''' CommonNamespaceのクラスに共通したプロパティを集約したCommonクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' 編集フラグ取得メソッド
        ''' </summary>
        ''' <param name="objEditFlag">編集フラグ</param>
        ''' <returns>V4編集フラグ</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DO_V20.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag

        End Function

    End Class
End Namespace
