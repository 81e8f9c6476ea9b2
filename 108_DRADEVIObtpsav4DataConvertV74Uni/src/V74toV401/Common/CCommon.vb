Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common

Namespace V74toV401.Common

    Public Class CCommon

        ''' <summary>
        ''' Maps each V74 edit flag to the V401 flag of the same name. A value outside the seven
        ''' cases matches no Case, so the function returns the enum's default (zero) value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.[Mod]
                    Return CEnumDefine.EEditFlag.[Mod]
                Case DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.[Nothing]
                    Return CEnumDefine.EEditFlag.[Nothing]
                Case DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.[New]
                    Return CEnumDefine.EEditFlag.[New]
                Case DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Pass
                    Return CEnumDefine.EEditFlag.Pass
                Case DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.PassWithNoCheck
                    Return CEnumDefine.EEditFlag.PassWithNoCheck
                Case DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.SpecialConvert
                    Return CEnumDefine.EEditFlag.SpecialConvert
                Case DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return CEnumDefine.EEditFlag.Delete
            End Select
        End Function
    End Class

End Namespace
