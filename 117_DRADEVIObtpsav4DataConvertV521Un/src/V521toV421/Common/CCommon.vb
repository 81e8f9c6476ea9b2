' Translates a V5.2.1 edit flag into the V4.2.1 enum member of the same name.
Imports DataObjectV521 = DRADEVIO.bt.psa.v4.DataObjectV521
Imports DataObjectV421 = DRADEVIO.bt.psa.v4.DataObjectV421
Namespace V521toV421.Common
Public Class CCommon

    ''' <summary>
    ''' Each of the seven listed V5.2.1 flags returns its same-named V4.2.1 member at once. Any
    ''' other value matches no Case and falls through to result.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV521.Device.Common.CEnumDefine.EEditFlag) As DataObjectV421.Device.Common.CEnumDefine.EEditFlag
        ' Applying New to an enum type yields its zero value, so unlisted inputs return zero and
        ' no error is raised.
        Dim result As New DataObjectV421.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
        ' This line is reached only when no Case matched.
        Return result
    End Function


End Class
End Namespace
