Imports commondate = DRADEVIO.bt.psa.v4.DataObjectV53
Imports newdate = DRADEVIO.bt.psa.v4.DataObjectV422
Namespace V53toV422.Common
    'New Change for Func.002 2011/2/24 start
    'New Change for Func.002 2011/2/23 start
    Public Class CCommon
        ''' <summary>
        ''' Maps each V53 edit flag to the V422 flag of the same meaning. The only rename is New to
        ''' New1. A value not listed leaves the function without a Return, so it yields the V422
        ''' enum's default (zero) value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As commondate.Device.Common.CEnumDefine.EEditFlag) As newdate.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case commondate.Device.Common.CEnumDefine.EEditFlag.[New]
                    Return newdate.Device.Common.CEnumDefine.EEditFlag.New1
                Case commondate.Device.Common.CEnumDefine.EEditFlag.Clear
                    Return newdate.Device.Common.CEnumDefine.EEditFlag.Clear

                Case commondate.Device.Common.CEnumDefine.EEditFlag.NotChanged
                    Return newdate.Device.Common.CEnumDefine.EEditFlag.NotChanged
                Case commondate.Device.Common.CEnumDefine.EEditFlag.OutOfRange
                    Return newdate.Device.Common.CEnumDefine.EEditFlag.OutOfRange
                Case commondate.Device.Common.CEnumDefine.EEditFlag.DefaultSetting_PrivatePrint
                    Return newdate.Device.Common.CEnumDefine.EEditFlag.DefaultSetting_PrivatePrint
                Case commondate.Device.Common.CEnumDefine.EEditFlag.DefaultSetting_BoxDeleteOnAuthNone
                    Return newdate.Device.Common.CEnumDefine.EEditFlag.DefaultSetting_BoxDeleteOnAuthNone
                Case commondate.Device.Common.CEnumDefine.EEditFlag.UsrSetCheck
                    Return newdate.Device.Common.CEnumDefine.EEditFlag.UsrSetCheck
            End Select
        End Function
    End Class
    'New Change for Func.002 2011/2/23 end
    'New Change for Func.002 2011/2/24 end

End Namespace
