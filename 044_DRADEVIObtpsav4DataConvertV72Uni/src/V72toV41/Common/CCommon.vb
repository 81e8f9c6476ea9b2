' Converts a V72 edit flag to the V41 edit flag member of the same name. It matches by member, not
' by number, so the result does not depend on the two enums sharing numeric values.
Namespace V72toV41.Common
''' <summary>
''' An class provide conversion 'CEnumDefine.EEditFlag' from V72 to V41.
''' </summary>
''' <remarks>
''' </remarks>
Public Class CCommon

    ''' <summary>
    ''' Get 'CEnumDefine.EEditFlag' V41 by V72.
    ''' </summary>
    ''' <param name="objEditFlag">The source object. Cannot be null.</param>
    ''' <remarks>Cannot throw any exception.</remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag) As DataObjectV41.Device.Common.CEnumDefine.EEditFlag
        ' This is never assigned, so it holds the default value of the V41 enum type, the one
        ' whose underlying number is zero.
        Dim ret As DataObjectV41.Device.Common.CEnumDefine.EEditFlag

        ' Each listed V72 member returns its namesake at once; the Select has no Case Else.
        Select Case objEditFlag
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
        ' This is reached only for a V72 value outside the seven listed members, which then comes
        ' back as ret's default.
        Return ret
    End Function

End Class
End Namespace
