' Maps each V64 edit-flag value to the V322 member of the same name through explicit cases rather
' than by casting the numeric value.
Namespace V64toV322.Common
Public Class CCommon

    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV64.Device.Common.CEnumDefine.EEditFlag) As DataObjectV322.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate







            ' Any other value leaves the Select without a Return, so the function ends and Visual
            ' Basic returns the default of the result enum, its zero value.
            Case Else

        End Select

    End Function

End Class
End Namespace
