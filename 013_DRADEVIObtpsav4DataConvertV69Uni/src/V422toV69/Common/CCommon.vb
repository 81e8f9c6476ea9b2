' Translates the V422 edit-flag enum into the V69 enum, mapping each member to the member of the
' same name with one Case per member.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine

Namespace V422toV69.Common

    Public Class CCommon
        ''' <summary>
        ''' Each of the seven listed V422 members maps to its same-named V69 member. Any other value
        ''' matches no Case and no Return runs, so VB returns the enum's default value, numeric 0,
        ''' instead of raising an error.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV422.Device.Common.CEnumDefine.EEditFlag) As DataObjectV69.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function


    End Class
End Namespace
