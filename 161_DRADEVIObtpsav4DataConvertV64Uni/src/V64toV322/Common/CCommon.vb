Namespace V64toV322.Common
Public Class CCommon

    ''' <summary>
    ''' Maps each edit flag to the member of the same name in the older enum.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV64.Device.Common.CEnumDefine.EEditFlag) As DataObjectV322.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.NotEdited
                Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotEdited

            Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Edited
                Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Edited

            Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Added
                Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Added

            Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted

            Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Factory
                Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Factory

            Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Error
                Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Error

            Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.ChangedID
                Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.ChangedID

            ' Any other value reaches the end with no Return, so the caller receives the enum's
            ' default value, zero.
            Case Else

        End Select

    End Function

End Class
End Namespace
