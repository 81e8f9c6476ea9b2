Imports DRADEVIO.bt.psa.v4.DataObjectV5211
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v3
Namespace v5211toV31.Common
Public Class CCommon
    ''' <summary>
    ''' Maps each v5211 edit flag to the v31 flag of the same name. A value not listed falls out of
    ''' the Select, and the function then returns the enum's default (zero) value. A new v5211 flag
    ''' therefore needs its own Case here.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV5211.Device.Common.CEnumDefine.EEditFlag) As DataObjectV31.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.ADD

                Return DataObjectV31.Device.Common.CEnumDefine.EEditFlag.ADD

            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.NOT_USE

                Return DataObjectV31.Device.Common.CEnumDefine.EEditFlag.NOT_USE

            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OVERWRITE

                Return DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OVERWRITE
            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.NO_REGISTER  'v5211
                Return DataObjectV31.Device.Common.CEnumDefine.EEditFlag.NO_REGISTER
            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.REGISTERED   'v5211
                Return DataObjectV31.Device.Common.CEnumDefine.EEditFlag.REGISTERED
            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.IMPOSSIBLE_SET 'v5211
                Return DataObjectV31.Device.Common.CEnumDefine.EEditFlag.IMPOSSIBLE_SET
            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.INVALID 'v5211
                Return DataObjectV31.Device.Common.CEnumDefine.EEditFlag.INVALID
        End Select
    End Function

End Class
End Namespace
