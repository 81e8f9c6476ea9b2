' Maps each of seven V55 edit-flag values to the V66 enum member with the same name.
Namespace V55toV66.Common
Public Class CCommon

    ''' <summary>
    ''' EditFlagの設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV55.Device.Common.CEnumDefine.EEditFlag) As DataObjectV66.Device.Common.CEnumDefine.EEditFlag
        ' A value that matches none of the seven cases falls out of the Select with no Return run.
        ' The function then returns the default value of the V66 enum, which is zero.
        Select Case objEditFlag
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

    End Function

End Class
End Namespace
