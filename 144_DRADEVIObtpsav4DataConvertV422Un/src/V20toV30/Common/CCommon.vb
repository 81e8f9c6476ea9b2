' Provides an edit-flag lookup from the V20 enum to the V30 enum. As written, GetEditFlag returns
' the default value of the V30 EEditFlag and does not read its argument.
Imports SrcV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DstV30 = DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V20toV30.Common
    Public Class CCommon

#Region " Shared メソッド一覧 "

        ''' <summary>
        ''' 二重管理状態の取得
        ''' </summary>
        ''' <param name="objEditFlag">変換元データ</param>
        ''' <returns>デバイス管理状態の列挙体</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As SrcV20.Device.Common.CEnumDefine.EEditFlag) As DstV30.Device.Common.CEnumDefine.EEditFlag

            Dim v4EditFlag As DstV30.Device.Common.CEnumDefine.EEditFlag
            Return v4EditFlag

        End Function

#End Region

    End Class

End Namespace
