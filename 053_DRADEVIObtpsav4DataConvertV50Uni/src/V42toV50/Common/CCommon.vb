' Maps a V42 edit-state flag to the V50 enum member of the same name.
Namespace V42toV50.Common
    Public Class CCommon

        ''' <summary>設定文字列の編集フラグ変換　V42　→　V50</summary>
        ''' <param name="objEditFlag">1:Enable, 0:Disable, 2:Dependent, 3:Permission</param>
        ''' <returns>フラグ　1:Enable, 0:Disable, 2:Dependent, 3:Permission</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag) As DataObjectV50.Device.Common.CEnumDefine.EEditFlag
            ' Matching is by member, not by number, so the two enums may differ in their
            ' underlying values. A value outside the seven listed members matches no Case. The
            ' function then ends without a Return and yields the V50 enum's default value of zero.
            Select Case objEditFlag
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

    End Class
End Namespace
