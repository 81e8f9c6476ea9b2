' Translates a V42 edit flag into the V65 flag of the same name. The match is assigned to a local,
' and the function returns it once at the end instead of returning from inside each case.
Namespace V42toV65.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each V42 edit flag to the V65 member of the same name. A value that matches no case
        ''' returns the V65 enum's zero value, because the result variable starts at its default.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag) As DataObjectV65.Device.Common.CEnumDefine.EEditFlag
            ' Holds the V65 result. No case assigns it before the Select, so an input that matches
            ' nothing leaves it exactly as declared.
            Dim objEditFlagV42 As DataObjectV65.Device.Common.CEnumDefine.EEditFlag
            ' Cases compare by value. Any V42 value outside the seven listed members, such as a
            ' number cast into the enum, skips every branch.
            Select Case objEditFlag
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                    objEditFlagV42 = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                    objEditFlagV42 = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                    objEditFlagV42 = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                    objEditFlagV42 = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    objEditFlagV42 = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnError
                    objEditFlagV42 = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    objEditFlagV42 = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            ' Every path, matched or not, leaves through this single Return, so any logic added
            ' after the Select applies to all inputs.
            Return objEditFlagV42
        End Function

    End Class
End Namespace
