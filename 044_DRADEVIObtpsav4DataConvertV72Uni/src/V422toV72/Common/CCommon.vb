Namespace V422toV72.Common

    Public Class CCommon

        ''' <summary>
        ''' Maps each edit flag to the member of the same name in the newer enum. A value not listed
        ''' falls through with no Return and yields the enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Add
                    Return v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Add
                Case v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Delete
                Case v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Edit
                    Return v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Edit
                Case v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Initial
                    Return v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Initial
                Case v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Key_Add
                    Return v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Key_Add
                Case v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Key_Delete
                    Return v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Key_Delete
                Case v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Key_Edit
                    Return v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Key_Edit
            End Select
        End Function
    End Class

End Namespace
