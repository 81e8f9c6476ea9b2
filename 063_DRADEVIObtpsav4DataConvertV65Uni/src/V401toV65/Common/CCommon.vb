' Maps V401 edit flags to their V65 counterparts with one stateless Shared function.
Namespace V401toV65.Common
    ''' <summary>
    ''' Has no fields and its only shown member is Shared, so it is used without an instance.
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' Maps each V401 edit flag to the V65 member of the same name. A value not listed falls
        ''' through and returns the enum's zero value, because editFlag is never assigned.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV401.Device.Common.CEnumDefine.EEditFlag) As DataObjectV65.Device.Common.CEnumDefine.EEditFlag
            Dim editFlag As DataObjectV65.Device.Common.CEnumDefine.EEditFlag
            ' Each Case matches a V401 member and assigns the V65 member of the same name, so the
            ' mapping holds even if the two enums number their members differently. For example,
            ' V401 Deleted gives V65 Deleted whatever values the enums use.
            Select Case objEditFlag
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                    editFlag = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
                    editFlag = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                    editFlag = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                    editFlag = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    editFlag = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnError
                    editFlag = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    editFlag = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return editFlag

        End Function

    End Class
End Namespace
