' Maps each V65 edit flag value to the V40 value with the same name, one case per member. A value
' not listed in the cases leaves the function without a Return. Visual Basic then returns the V40
' enum's default value, zero.
Namespace V65toV40.Common
Public Class CCommon

    ''' <summary>
    ''' Translation goes by member name, not by numeric value, so the two enums may number their
    ''' members differently.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV65.Device.Common.CEnumDefine.EEditFlag) As DataObjectV40.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function
End Class
End Namespace
