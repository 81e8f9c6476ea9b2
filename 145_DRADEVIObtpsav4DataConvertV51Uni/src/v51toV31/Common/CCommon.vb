' Maps a v5.1 edit flag onto the v3.1 edit flag of the same name, for the converters in the
' Address namespace.
Namespace v51toV31.Common
    Public Class CCommon
        ''' <summary>
        ''' Seven flags are mapped name for name: Modified, Appended, Deleted, Registered,
        ''' NotRegistered, OnError and OnErrorDuplicate. Each listed case returns immediately.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag) As v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag
            Dim objResult As v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            ' Reached only for a value outside the seven listed flags. objResult is never
            ' assigned, so the zero value of the v3.1 enum is returned.
            Return objResult
        End Function
    End Class
End Namespace
