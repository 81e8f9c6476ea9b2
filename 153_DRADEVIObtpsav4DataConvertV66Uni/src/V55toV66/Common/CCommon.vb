Namespace V55toV66.Common
Public Class CCommon

    ''' <summary>
    ''' EditFlagの設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV55.Device.Common.CEnumDefine.EEditFlag) As DataObjectV66.Device.Common.CEnumDefine.EEditFlag
        ' Maps each V55 edit flag to the V66 member of the same name. A value not listed falls
        ' through to End Function, which returns the enum's default value. Add a case here when
        ' either enum gains a member.
        Select Case objEditFlag
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Add
                Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Add
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.None
                Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.None
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Update
                Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Update
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Delete
                Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Delete
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Putoff
                Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Putoff
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.ModeChange
                Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.ModeChange
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Complete
                Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Complete
        End Select

    End Function

End Class
End Namespace
