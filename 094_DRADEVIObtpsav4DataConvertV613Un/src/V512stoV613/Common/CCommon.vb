' Translates the V512s edit-state flag to the V613 flag of the same name, so edit states survive
' conversion between the two data models.
Imports DRADEVIO.bt.psa.v4.DataObjectV512s
Imports DRADEVIO.bt.psa.v4.DataObjectV613

Namespace V512stoV613.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each of the seven listed members by name. Any other value falls through to return
        ''' intEditFlag, which is never assigned, so the result is the V613 enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV512s.Device.Common.CEnumDefine.EEditFlag) As DataObjectV613.Device.Common.CEnumDefine.EEditFlag
            Dim intEditFlag As DataObjectV613.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return intEditFlag
        End Function

    End Class
End Namespace
