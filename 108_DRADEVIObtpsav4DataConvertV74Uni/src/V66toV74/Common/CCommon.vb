Option Strict On

Namespace V66toV74.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each V66 edit flag to the V74 flag of the same name. A value outside these seven
        ''' falls through without a Return, so the function yields the V74 enum's default (zero)
        ''' value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Add
                    Return DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modify
                    Return DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modify
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Not
                    Return DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Not
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Temporary
                    Return DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Temporary
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.TemporaryAdd
                    Return DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.TemporaryAdd
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.TemporaryDelete
                    Return DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.TemporaryDelete
                Case Else
            End Select

        End Function
    End Class
End Namespace
