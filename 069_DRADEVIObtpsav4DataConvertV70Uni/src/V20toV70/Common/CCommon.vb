' Holds shared helpers for the V20-to-V70 conversion; GetEditFlag, as written, ignores objEditFlag
' and returns Nothing, which for the V70 enum is its zero value.
Namespace V20toV70.Common

    ''' ********************************************************************************
    ''' <summary>
    ''' DataConvert V20toV70 共通計算処理クラス
    ''' </summary>
    ''' ********************************************************************************
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag
            GetEditFlag = Nothing
        End Function

    End Class

End Namespace
