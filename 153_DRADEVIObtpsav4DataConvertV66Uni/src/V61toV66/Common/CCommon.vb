' Maps the V61 address book edit state enum to the V66 one, member by member.
Imports DRADEVIO.bt.psa.v4.DataObjectV61
Imports DRADEVIO.bt.psa.v4.DataObjectV66

Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V61toV66.Common
Namespace V61toV66.Common
Public Class CCommon


    ''' <summary>
    ''' Get the Addressbook Operation type
    ''' </summary>
    ''' <param name="objEditFlag">
    ''' </param>
    ''' <returns>DataObjectV66.Device.Common.CEnumDefine.EEditFlag </returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV61.Device.Common.CEnumDefine.EEditFlag) As DataObjectV66.Device.Common.CEnumDefine.EEditFlag
        ' Each of the seven listed V61 states maps to the V66 member of the same name. Matching by
        ' name rather than by casting keeps the result correct even if the two enums number their
        ' members differently. A value outside these cases reaches End Function without a Return
        ' and yields the default value of the V66 enum type.
        Select Case objEditFlag
            Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

    End Function

End Class
End Namespace
