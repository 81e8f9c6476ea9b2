' Maps a V69 edit flag value to the V322 edit flag of the same name.
Namespace V69toV322.Common
Public Class CCommon

    ''' <summary>
    ''' Select Case runs only the first Case that matches, so Appended, Modified, Deleted and
    ''' Registered each map to their V322 namesake. A value matching none of them returns
    ''' retEditFlag's initial value, which is the zero value of the V322 enum.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV69.Device.Common.CEnumDefine.EEditFlag) As DataObjectV322.Device.Common.CEnumDefine.EEditFlag
        Dim retEditFlag As DataObjectV322.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended
                retEditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
                retEditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Deleted
                retEditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended
                retEditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
                retEditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                retEditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended
                retEditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
        End Select

        Return retEditFlag
    End Function
End Class
End Namespace
