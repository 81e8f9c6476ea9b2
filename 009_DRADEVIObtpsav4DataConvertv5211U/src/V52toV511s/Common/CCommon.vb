Namespace V52toV511s.Common
    Public Class CCommon

        ''' <summary>
        ''' Each of the seven listed flags maps to the same value. Any other value falls out of the
        ''' Select and returns the enum's zero value, which is the default for a Function with no
        ''' Return.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.VALUE_ADD
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.VALUE_ADD
                Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.VALUE_DELETE
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.VALUE_DELETE
                Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.VALUE_KEEP
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.VALUE_KEEP
                Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.VALUE_MODIFY
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.VALUE_MODIFY
                Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.VALUE_REPLACE
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.VALUE_REPLACE
                Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.VALUE_REPLACE_ADD
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.VALUE_REPLACE_ADD
                Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.VALUE_REPLACE_DELETE
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.VALUE_REPLACE_DELETE
            End Select
        End Function

    End Class
End Namespace
