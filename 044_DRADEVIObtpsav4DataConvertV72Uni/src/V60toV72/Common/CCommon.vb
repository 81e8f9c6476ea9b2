' Maps the V60 edit-state enum onto the V72 one: each of the seven listed V60 states returns the
' V72 member of the same name.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine
Namespace V60toV72.Common
    Public Class CCommon
        ''' <summary>
        ''' A value outside the seven listed cases falls through the Select and returns ret, which
        ''' is never assigned and so holds the default value of the V72 enum type.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV60.Device.Common.CEnumDefine.EEditFlag) As DataObjectV72.Device.Common.CEnumDefine.EEditFlag
            Dim ret As DataObjectV72.Device.Common.CEnumDefine.EEditFlag

            ' Matching is by enum member rather than by numeric value, so the two enums can number
            ' their members differently without breaking the mapping.
            Select Case objEditFlag
                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return ret
        End Function
    End Class
End Namespace
