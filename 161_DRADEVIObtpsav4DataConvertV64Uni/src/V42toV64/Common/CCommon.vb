' Translates a V42 edit flag into the V64 enum by matching members of the same name one at a time.
' The track converter calls it for each record it converts, so a V42 member with no matching Case
' comes out as the V64 zero value rather than raising an error.
Namespace V42toV64.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each V42 edit flag to the V64 member of the same name. A value that matches no case
        ''' returns the V64 enum's zero value, because the result variable starts at its default.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag) As DataObjectV64.Device.Common.CEnumDefine.EEditFlag
            Dim objEditFlagV42 As DataObjectV64.Device.Common.CEnumDefine.EEditFlag
            ' Each matched Case returns at once, so the first equal member decides the result.
            ' Example: a V42 flag of Deleted returns V64 Deleted, while a value outside the seven
            ' listed members skips every case and falls through to the final Return.
            Select Case objEditFlag
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    objEditFlagV42 = DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered
                    objEditFlagV42 = DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
                    objEditFlagV42 = DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended
                    objEditFlagV42 = DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted
                    objEditFlagV42 = DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered
                    objEditFlagV42 = DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered
                    objEditFlagV42 = DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select
            ' Only an unmatched input reaches this line, including any integer cast to the V42
            ' enum that has no named member.
            Return objEditFlagV42
        End Function

    End Class
End Namespace
