Namespace V23toV30.Common
    Public Class CCommon

        ''' <summary>
        ''' change edit flag
        ''' </summary>
        ''' <param name="objEditFlag">value of edit flag source </param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            ' The mapping is done by the existing V30 converter. There is no Select here.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Common.CCommon.GetEditFlag(objEditFlag)
        End Function

        ''' <summary>
        ''' change Boolean
        ''' </summary>
        ''' <param name="strParam">value of boolean </param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Empty or Nothing gives False. Other text goes to CBool and may throw
            ' InvalidCastException.
            If (strParam = "") Then Return False
            Return CBool(strParam)
        End Function

    End Class

End Namespace
