' Translates V66 edit flag values into the same-named V34 edit flag values.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Namespace V66toV34.Common
Public Class CCommon

    ''' <summary>
    ''' Each of the seven listed V66 flags maps to the V34 member of the same name, e.g. Appended to
    ''' Appended. A value not listed matches no Case, so the function ends without Return and yields
    ''' the V34 enum's default value, zero.
    ''' </summary>
    Public Shared Function GetEditFlag( _
        ByVal objEditFlag As DataObjectV66.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag

        Select Case objEditFlag

            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                Return CEnumDefine.EEditFlag.Modified
            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
                Return CEnumDefine.EEditFlag.Appended
            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return CEnumDefine.EEditFlag.Deleted
            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
                Return CEnumDefine.EEditFlag.Registered
            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnError
                Return CEnumDefine.EEditFlag.OnError
            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

    End Function

End Class
End Namespace
