Namespace V69toV322.Common
Public Class CCommon

    ''' <summary>
    ''' Maps each edit flag to the member of the same name in the older enum. A value not listed
    ''' leaves retEditFlag at its default, so the caller gets the enum's zero value rather than an
    ''' error.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV69.Device.Common.CEnumDefine.EEditFlag) As DataObjectV322.Device.Common.CEnumDefine.EEditFlag
        Dim retEditFlag As DataObjectV322.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Insert
                retEditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Insert
            Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Update
                retEditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Update
            Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Delete
                retEditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Delete
            Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Insert_Delete
                retEditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Insert_Delete
            Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Update_Delete
                retEditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Update_Delete
            Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Read
                retEditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Read
            Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Insert_Update_Delete
                retEditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Insert_Update_Delete
        End Select

        Return retEditFlag
    End Function
End Class
End Namespace
