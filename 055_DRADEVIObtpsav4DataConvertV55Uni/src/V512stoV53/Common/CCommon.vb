Namespace V512stoV53.Common
    ''' <summary>
    ''' Shared helpers for values that both V512s and V53 collections use.
    ''' </summary>
    Public Class CCommon

        '--------------------------------------------------------------------------------------------------
        ' 機能: EditFlagの変換
        ' 引数: EEditFlag
        ' 戻値: DataObjectV53.Device.Common.CEnumDefine.EEditFlag
        '--------------------------------------------------------------------------------------------------
        Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV512s.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            ' Values are matched by name, not cast, so the mapping still holds if the two enums
            ' number their members differently.
            Select Case objEditFlag
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Create
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Create
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Edit
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Edit
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.None
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.None
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Save
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Save
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Update
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Update
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.UserAuthData_Delete
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.UserAuthData_Delete
            End Select
            ' Any value not listed above returns Nothing, which for an enum is its zero value.
            Return Nothing
        End Function

    End Class
End Namespace
