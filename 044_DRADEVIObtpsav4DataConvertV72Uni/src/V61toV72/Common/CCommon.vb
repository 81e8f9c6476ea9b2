' Maps the V61 edit flag enum to the V72 one, member for member by matching name.
Imports DRADEVIO.bt.psa
Namespace V61toV72.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV61.Device.Common.CEnumDefine.EEditFlag) As DataObjectV72.Device.Common.CEnumDefine.EEditFlag
            Dim objAC110EditFlag As New DataObjectV72.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven listed V61 values returns the V72 member with the same name.
            Select Case objEditFlag
                Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            ' Reached only when no case matched. New on an enum yields 0, so any V61 value outside
            ' the listed cases converts to the V72 value 0.
            Return objAC110EditFlag
        End Function

    End Class
End Namespace
