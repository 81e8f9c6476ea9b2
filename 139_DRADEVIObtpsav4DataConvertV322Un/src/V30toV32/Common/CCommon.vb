Imports DRADEVIO.bt.psa.v4

Namespace V30toV32.Common

    ''' <summary>
    ''' Common class on DataConvert
    ''' </summary>
    Public Class CCommon

        ''' <summary>Convert V3.0 EditFlag to EditFlag on V3.2 </summary>
        ''' <remarks>Convert V3.0 EditFlag to EditFlag on V3.2 </remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As  _
        v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag
            'Initialize result
            Dim result As v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag = _
            v3.DataConvertV32.UnityToUnity.V30toV32.Common.CCommon.GetEditFlag(objEditFlag)

            ' The result is a V32 flag, not a V322 one, mapped exactly as the V32 converter maps
            ' it.
            Return result
        End Function

        ''' <summary>
        ''' Every string, including an empty one or Nothing, is read by the V32 rule, so both
        ''' converters give the same result for the same text.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Dim result As Boolean = v3.DataConvertV32.UnityToUnity.V30toV32.Common.CCommon.ChengeBoolean(strParam)
            Return result
        End Function

    End Class

End Namespace
