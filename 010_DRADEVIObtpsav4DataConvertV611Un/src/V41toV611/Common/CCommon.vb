Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DestCommon = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common

Namespace V41toV611.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each older edit flag to the newer flag of the same name, by name rather than by
        ''' numeric value. A value not listed falls out of the Select Case with no Return, so the
        ''' function gives the enum's default value of zero.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As SrcCommon.CEnumDefine.EEditFlag) As DestCommon.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case SrcCommon.CEnumDefine.EEditFlag.Add
                    Return DestCommon.CEnumDefine.EEditFlag.Add

                Case SrcCommon.CEnumDefine.EEditFlag.Normal
                    Return DestCommon.CEnumDefine.EEditFlag.Normal

                Case SrcCommon.CEnumDefine.EEditFlag.Delete
                    Return DestCommon.CEnumDefine.EEditFlag.Delete

                Case SrcCommon.CEnumDefine.EEditFlag.ManualCharge
                    Return DestCommon.CEnumDefine.EEditFlag.ManualCharge

                Case SrcCommon.CEnumDefine.EEditFlag.TimeCharge
                    Return DestCommon.CEnumDefine.EEditFlag.TimeCharge

                Case SrcCommon.CEnumDefine.EEditFlag.NormalError
                    Return DestCommon.CEnumDefine.EEditFlag.NormalError

                Case SrcCommon.CEnumDefine.EEditFlag.Update
                    Return DestCommon.CEnumDefine.EEditFlag.Update

            End Select

        End Function

    End Class
End Namespace
