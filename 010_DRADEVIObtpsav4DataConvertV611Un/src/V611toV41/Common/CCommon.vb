' Maps the V611 edit-state enumeration to the V41 one, member by member.
Imports DradeVio.Bt.Psa.V4

Namespace V611toV41.Common

    ''' <summary>
    ''' 共通変換
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' Each of the seven listed V611 flags returns the V41 member of the same name; for
        ''' example, Deleted gives Deleted. Any other value reaches Case Else, which has no Return,
        ''' so the function yields the default value of the V41 enum type, which is its zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Case Else

            End Select
        End Function

    End Class
End Namespace
