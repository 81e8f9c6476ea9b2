Imports DRADEVIO.bt.psa.v4.DataObjectV611
Imports DRADEVIO.bt.psa.v4.DataObjectV512s

Namespace V611toV512s.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each edit flag to the same-named flag of the older format. A value not listed falls
        ''' through, so the function returns the enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV611.Device.Common.CEnumDefine.EEditFlag) As DataObjectV512s.Device.Common.CEnumDefine.EEditFlag
            ' New flags added to the source enum need a case here as well; otherwise they leave
            ' the Select Case without a Return.
            Select Case objEditFlag
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Add
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.None
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.None
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Current
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Current
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Changed
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Changed
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.FromRemote
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.FromRemote
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.DeletedScheduled
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.DeletedScheduled
            End Select
        End Function
    End Class
End Namespace
