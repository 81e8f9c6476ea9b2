Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common

Namespace V41toV63.Common
    ''' <summary>
    ''' V41をV63へ変換するクラス
    ''' </summary>
    ''' <remarks>
    ''' 数値の型は変換しない
    ''' </remarks>
    Public Class CCommon
        ''' <summary>
        ''' 編集フラグを取得する
        ''' </summary>
        ''' <param name="objEditFlag">対象オブジェクト</param>
        ''' <returns>編集フラグ</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV41.Device.Common.CEnumDefine.EEditFlag) As DataObjectV63.Device.Common.CEnumDefine.EEditFlag
            ' Members are matched by name, not by numeric value, so the mapping holds even if the
            ' two enums number their members differently. A value not listed falls out of the
            ' Select, and the function returns the enum's default value (zero) without raising an
            ' error.
            Select Case objEditFlag
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.EditFlag_InLine
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.EditFlag_InLine
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.EditFlag_New
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.EditFlag_New
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.EditFlag_Modify
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.EditFlag_Modify
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.EditFlag_Copy
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.EditFlag_Copy
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.EditFlag_List
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.EditFlag_List
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.EditFlag_Delete
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.EditFlag_Delete
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.EditFlag_Disable
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.EditFlag_Disable
            End Select
        End Function


    End Class
End Namespace
