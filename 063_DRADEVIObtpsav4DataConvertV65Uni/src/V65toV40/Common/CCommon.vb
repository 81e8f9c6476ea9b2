Namespace V65toV40.Common
Public Class CCommon

    ''' <summary>
    ''' Maps each edit flag to the member of the same name. A value not listed falls through the
    ''' Select and returns the enum's default zero value.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV65.Device.Common.CEnumDefine.EEditFlag) As DataObjectV40.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NON_EDIT
                Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NON_EDIT
            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.EDITED
                Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.EDITED
            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NEW_ADDED
                Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NEW_ADDED
            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.DELETED
                Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.DELETED
            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.ERROR
                Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.ERROR
            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NEW_SET_DELETE
                Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NEW_SET_DELETE
            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NEW_SET_EDIT
                Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NEW_SET_EDIT
        End Select
    End Function
End Class
End Namespace
