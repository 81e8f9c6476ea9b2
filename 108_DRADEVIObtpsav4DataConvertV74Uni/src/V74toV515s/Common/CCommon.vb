' Translates a V74 edit flag into the V515s edit flag of the same name, with one case for each of
' the seven listed members.
Namespace V74toV515s.Common
Public Class CCommon

    ''' <summary>
    ''' 編集フラグの変換
    ''' </summary>
    ''' <param name="objEditFlag">設定対象の編集フラグ</param>
    ''' <returns>編集フラグ</returns>
    ''' <remarks>コンバートツール用に機器情報のEditFlagを返す</remarks>
    Public Shared Function GetEditFlag(objEditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag) As DataObjectV515s.Device.Common.CEnumDefine.EEditFlag
        ' Flag is never assigned, so its only use is as the fallback return value below.
        Dim Flag As DataObjectV515s.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

        ' Reached only for a value outside the seven cases. The result is then the V515s enum's
        ' zero value, whichever member that is.
        Return Flag

    End Function

End Class
End Namespace
