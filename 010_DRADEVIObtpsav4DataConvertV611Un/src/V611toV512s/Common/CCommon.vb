' Maps each V611 edit flag to the V512s flag of the same name, so that the edit state of each
' record carries through the conversion.
Imports DRADEVIO.bt.psa.v4.DataObjectV611
Imports DRADEVIO.bt.psa.v4.DataObjectV512s

Namespace V611toV512s.Common
    Public Class CCommon
        ''' <summary>
        ''' Seven flags are matched one by one by name rather than by numeric value, so the two
        ''' enums may order their members differently. A value not listed reaches the end of the
        ''' function without a Return, which yields the default zero value of the V512s enum.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV611.Device.Common.CEnumDefine.EEditFlag) As DataObjectV512s.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function
    End Class
End Namespace
