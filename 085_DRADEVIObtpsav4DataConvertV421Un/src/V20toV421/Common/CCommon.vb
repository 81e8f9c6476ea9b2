Option Strict On

Imports V4DataObjectV421 = DRADEVIO.bt.psa.v4.DataObjectV421

Imports V2DataObject = DRADEVIO.bt.psa.v2.DataObject

Namespace V20toV421.Common
    ''' <summary>
    ''' CCommon構造体の変換を行います
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' V2編集用箇所フラグからV4編集用箇所フラグへ変換します
        ''' </summary>
        ''' <param name="objEditFlag">V2編集用箇所フラグ</param>
        ''' <returns>V4編集用箇所フラグ</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V2DataObject.Device.Common.CEnumDefine.EEditFlag _
                                    ) As V4DataObjectV421.Device.Common.CEnumDefine.EEditFlag

        End Function

    End Class

End Namespace
