Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common
Namespace V55toV31.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each edit flag to the member of the same name in the older enum, one to one. A
        ''' value not listed here leaves the Select without a Return, so the function yields the
        ''' older enum's default zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.Add
                    Return DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Add
                Case CEnumDefine.EEditFlag.None
                    Return DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.None
                Case CEnumDefine.EEditFlag.Change
                    Return DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Change
                Case CEnumDefine.EEditFlag.Delete
                    Return DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Delete
                Case CEnumDefine.EEditFlag.Unknown
                    Return DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Unknown
                Case CEnumDefine.EEditFlag.GroupChange
                    Return DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.GroupChange
                Case CEnumDefine.EEditFlag.GroupDetailChange
                    Return DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.GroupDetailChange
            End Select
        End Function
    End Class
End Namespace
