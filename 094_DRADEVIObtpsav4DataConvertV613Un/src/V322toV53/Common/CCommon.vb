' Translates V322 values into their V53 counterparts for the converters. Edit flags map member to
' member, and text flags become Booleans. Both helpers are shared and keep no state.
Namespace V322toV53.Common
Public Class CCommon

    ''' <summary>
    ''' Each of the seven listed V322 flags maps to the V53 member of the same name. A value outside
    ''' these leaves the Select without a Return, so the function yields the V53 enum's default
    ''' value, zero.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

    End Function

    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        ' In Visual Basic, Nothing also compares equal to "", so a missing value gives False as
        ' well. Any other text goes to CBool, which throws InvalidCastException for text it cannot
        ' convert.
        If strParam = "" Then
            Return False
        Else
            Return CBool(strParam)
        End If

    End Function

End Class

End Namespace
