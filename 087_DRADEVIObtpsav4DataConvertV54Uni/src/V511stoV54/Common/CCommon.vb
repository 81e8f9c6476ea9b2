' Maps the V511s edit-state enumeration onto the V54 one member by member. Because the mapping is
' by name, the result does not depend on the two enums sharing numeric values.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device
Imports V511s = DRADEVIO.bt.psa.v4.DataObjectV511s

Namespace V511stoV54.Common

    ''' <summary>
    ''' Commonクラス的な存在です.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' EditFlagを取得します.
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V511s.Device.Common.CEnumDefine.EEditFlag _
           ) As DataObjectV54.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven listed states maps to the V54 member with the same name. Any other
            ' input matches no case, so the function ends without a Return and yields the default
            ' value of the V54 enum type, its zero value.
            Select Case objEditFlag
                Case V511s.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
                Case V511s.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended
                Case V511s.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case V511s.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered
                Case V511s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case V511s.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.OnError
                Case V511s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

    End Class

End Namespace
