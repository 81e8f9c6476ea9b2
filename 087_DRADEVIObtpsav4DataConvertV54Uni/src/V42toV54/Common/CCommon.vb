' Maps V42 edit flags onto the V54 enumeration member that has the same name.
Namespace V42toV54.Common
    Public Class CCommon
        ''' <summary>
        ''' Each of the seven listed V42 members returns the V54 member with the same name. Any
        ''' other value falls through the Select without a Return, so the function gives the
        ''' enumeration's default value, zero.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag) As DataObjectV54.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag

                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function
    End Class
End Namespace
