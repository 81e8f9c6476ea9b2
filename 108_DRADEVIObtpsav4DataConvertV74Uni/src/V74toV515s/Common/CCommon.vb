Namespace V74toV515s.Common
Public Class CCommon

    ''' <summary>
    ''' 編集フラグの変換
    ''' </summary>
    ''' <param name="objEditFlag">設定対象の編集フラグ</param>
    ''' <returns>編集フラグ</returns>
    ''' <remarks>コンバートツール用に機器情報のEditFlagを返す</remarks>
    Public Shared Function GetEditFlag(objEditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag) As DataObjectV515s.Device.Common.CEnumDefine.EEditFlag
        ' Flag has no initializer, so a value matched by no Case returns the V515s enum's zero
        ' value. The mapping goes by member name, so the two enums need not share numeric values.
        Dim Flag As DataObjectV515s.Device.Common.CEnumDefine.EEditFlag
        ' Each V74 member maps to the V515s member of the same name; a member added to V74 needs
        ' its own Case.
        Select Case objEditFlag
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Add
                Flag = DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Add
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.None
                Flag = DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.None
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Update
                Flag = DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Update
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Delete
                Flag = DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Delete
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.ResetPassword
                Flag = DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.ResetPassword
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.CardReload
                Flag = DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.CardReload
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.IdReload
                Flag = DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.IdReload
        End Select

        Return Flag

    End Function

End Class
End Namespace
