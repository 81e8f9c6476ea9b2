' Maps an edit flag from the V512s enumeration onto the V53 enumeration member of the same name.
Namespace V512stoV53.Common
    Public Class CCommon

        '--------------------------------------------------------------------------------------------------
        ' 機能: EditFlagの変換
        ' 引数: EEditFlag
        ' 戻値: DataObjectV53.Device.Common.CEnumDefine.EEditFlag
        '--------------------------------------------------------------------------------------------------
        Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV512s.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            ' Each of the seven known members is matched by name rather than cast by numeric
            ' value, so the result does not depend on how either enumeration numbers its members;
            ' for example Deleted always becomes Deleted.
            Select Case objEditFlag
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            ' For a value outside the seven cases, Return Nothing yields the V53 enumeration's
            ' default, the value zero, rather than raising an error.
            Return Nothing
        End Function

    End Class
End Namespace
