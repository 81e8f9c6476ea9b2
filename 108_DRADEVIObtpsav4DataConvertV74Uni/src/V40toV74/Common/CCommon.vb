' Shared helpers for the V40-to-V74 converters: GetEditFlag maps a V40 edit flag to the V74 member
' of the same name, and ChengeBoolean turns the string-typed flags of V40 objects into Booleans.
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

        ' Each listed V40 member maps to its same-named V74 member; a value not listed falls out
        ' of the Select with no Return, so the function yields the V74 enum's default (zero)
        ' value.
        Select Case objEditFlag
            Case v40.Device.Common.CEnumDefine.EEditFlag.Modified
                Return v74.Device.Common.CEnumDefine.EEditFlag.Modified
            Case v40.Device.Common.CEnumDefine.EEditFlag.Appended
                Return v74.Device.Common.CEnumDefine.EEditFlag.Appended
            Case v40.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return v74.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case v40.Device.Common.CEnumDefine.EEditFlag.Registered
                Return v74.Device.Common.CEnumDefine.EEditFlag.Registered
            Case v40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return v74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case v40.Device.Common.CEnumDefine.EEditFlag.OnError
                Return v74.Device.Common.CEnumDefine.EEditFlag.OnError
            Case v40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return v74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' In VB a Nothing string also equals "", so both empty and Nothing give False; any other
        ' text goes to CBool, which accepts "True", "False" or a number and throws
        ' InvalidCastException otherwise.
        If strParam = "" Then Return False
        Return CBool(strParam)
    End Function
End Class
End Namespace
