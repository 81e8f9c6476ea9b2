Namespace V345toV53.Common
Public Class CCommon


    ''' <summary>
    ''' Maps each edit flag to the V53 value of the same name. Any value not listed falls through
    ''' Case Else and ends without a Return. It then yields the V53 enum's default, numeric 0.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV345.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Append
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Append
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Reload
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Reload
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Edit
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Edit
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Delete
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Delete
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.BackupWithoutPassword
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.BackupWithoutPassword
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.UpdateWithoutPassword
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.UpdateWithoutPassword
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.MoveUp
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.MoveUp
            Case Else

        End Select
    End Function

End Class
End Namespace
