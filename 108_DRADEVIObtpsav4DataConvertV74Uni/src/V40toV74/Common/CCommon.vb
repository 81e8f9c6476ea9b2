Imports v40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports v74 = DRADEVIO.bt.psa.v4.DataObjectV74

Namespace V40toV74.Common
Public Class CCommon

    '-----------------------------------------------------------------------------
    '   請求機能：コンパチブルフラグに応じたEditFlagを取得
    '   引数　　：object EditFlag
    '   戻り値　：EEditFlag EditFlag
    '   備考　　：
    '-----------------------------------------------------------------------------
    Public Shared Function GetEditFlag(ByVal objEditFlag As v40.Device.Common.CEnumDefine.EEditFlag) As v74.Device.Common.CEnumDefine.EEditFlag

        ' Each v40 value maps to the v74 value of the same name. Any other value falls through,
        ' and the function returns the v74 enum's default (zero) value.
        Select Case objEditFlag
            Case v40.Device.Common.CEnumDefine.EEditFlag.Add
                Return v74.Device.Common.CEnumDefine.EEditFlag.Add
            Case v40.Device.Common.CEnumDefine.EEditFlag.Delete
                Return v74.Device.Common.CEnumDefine.EEditFlag.Delete
            Case v40.Device.Common.CEnumDefine.EEditFlag.EditAdd
                Return v74.Device.Common.CEnumDefine.EEditFlag.EditAdd
            Case v40.Device.Common.CEnumDefine.EEditFlag.EditDelete
                Return v74.Device.Common.CEnumDefine.EEditFlag.EditDelete
            Case v40.Device.Common.CEnumDefine.EEditFlag.NoChange
                Return v74.Device.Common.CEnumDefine.EEditFlag.NoChange
            Case v40.Device.Common.CEnumDefine.EEditFlag.Read
                Return v74.Device.Common.CEnumDefine.EEditFlag.Read
            Case v40.Device.Common.CEnumDefine.EEditFlag.Update
                Return v74.Device.Common.CEnumDefine.EEditFlag.Update
        End Select
    End Function
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' An empty string or Nothing yields False. Otherwise CBool parses the text, so "True",
        ' "False" and numeric text convert, and any other text throws InvalidCastException.
        If strParam = "" Then Return False
        Return CBool(strParam)
    End Function
End Class
End Namespace
