' Maps the V345 edit flag enum onto the V611 one, taking each named member to the member of the
' same name.
Namespace V345toV611.Common
Public Class CCommon
    ''' <summary>
    ''' Matching is by member name, not numeric value, so the two enums may number their members
    ''' differently. A value not named in the seven cases falls through the Select, and the function
    ''' returns the default of the V611 enum, which is zero.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV345.Device.Common.CEnumDefine.EEditFlag) As DataObjectV611.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

    End Function
End Class
End Namespace
