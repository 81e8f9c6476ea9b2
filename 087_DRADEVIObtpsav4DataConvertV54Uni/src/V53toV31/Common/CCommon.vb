' Maps a V53 edit flag to the V31 member of the same name; the group abbreviation, program key,
' track and user converters all route their EditFlag through it.
Imports DRADEVIO.bt.psa.v3

Namespace V53toV31.Common
    Public Class CCommon
        ''' <summary>
        ''' Seven members are matched by name. Any other value matches no Case, so the function ends
        ''' without a Return and yields the V31 enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag) As v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV31.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function
    End Class
End Namespace
