' Translates a v4.2 edit flag into the v5.1 edit flag of the same name, with one case per member.
Namespace V42tov51.Common
    Public Class CCommon
        ''' <summary>
        ''' Seven members are mapped. A value that no case matches leaves retVal at its default, the
        ''' numeric value 0 of the v5.1 enum, so a new v4.2 member needs a case here to map
        ''' correctly.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag) As DataObjectV51.Device.Common.CEnumDefine.EEditFlag
            Dim retVal As DataObjectV51.Device.Common.CEnumDefine.EEditFlag

            ' Matching is by member name, not by number, so the two enums may use different
            ' underlying values.
            Select Case objEditFlag
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                    retVal = DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                    retVal = DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                    retVal = DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                    retVal = DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    retVal = DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnError
                    retVal = DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    retVal = DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return retVal
        End Function
    End Class
End Namespace
