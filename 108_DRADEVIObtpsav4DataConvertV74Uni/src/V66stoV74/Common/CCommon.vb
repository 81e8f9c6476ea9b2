' Maps each V66s edit-flag enum value to the V74 member of the same name, one Case per member, so
' matching goes by name rather than by numeric value.
Imports CV74 = DRADEVIO.bt.psa.v4.DataObjectV74
Imports CV66s = DRADEVIO.bt.psa.v4.DataObjectV66s

Namespace V66stoV74.Common
Public Class CCommon

    ''' <summary>
    ''' V66s -> V74 変換メソッド
    ''' </summary>
    ''' <param name="objEditFlag">変換元の編集フラグ</param>
    ''' <returns>変換した値</returns>
    Public Shared Function GetEditFlag(ByVal objEditFlag As CV66s.Device.Common.CEnumDefine.EEditFlag) As CV74.Device.Common.CEnumDefine.EEditFlag

        ' objResult is never assigned, so it keeps the enum's default value; it is returned only
        ' when the source value matches none of the seven Cases.
        Dim objResult As CV74.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case CV66s.Device.Common.CEnumDefine.EEditFlag.Modified
                Return CV74.Device.Common.CEnumDefine.EEditFlag.Modified
            Case CV66s.Device.Common.CEnumDefine.EEditFlag.Appended
                Return CV74.Device.Common.CEnumDefine.EEditFlag.Appended
            Case CV66s.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return CV74.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case CV66s.Device.Common.CEnumDefine.EEditFlag.Registered
                Return CV74.Device.Common.CEnumDefine.EEditFlag.Registered
            Case CV66s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return CV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case CV66s.Device.Common.CEnumDefine.EEditFlag.OnError
                Return CV74.Device.Common.CEnumDefine.EEditFlag.OnError
            Case CV66s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return CV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

        Return objResult

    End Function

End Class
End Namespace
