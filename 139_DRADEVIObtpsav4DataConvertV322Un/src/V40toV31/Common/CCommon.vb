' Maps a v4.0 EEditFlag enum value to the v3.1 EEditFlag by forwarding to the same-named
' DataConvertV40 V40toV31 Common CCommon method.
Imports DataObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports DataConvertV40 = DRADEVIO.bt.psa.v4.DataConvertV40
Namespace V40toV31.Common
    Public Class CCommon

#Region "Methods"

        ''' <summary> 編集フラグを取得します </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV40.Device.Common.CEnumDefine.EEditFlag) As DataObjectV31.Device.Common.CEnumDefine.EEditFlag

            ' The enum value is passed by value, and the delegate's mapped result is returned
            ' unchanged.
            Dim editFlag As DataObjectV31.Device.Common.CEnumDefine.EEditFlag = DataConvertV40.UnityToUnity.V40toV31.Common.CCommon.GetEditFlag(objEditFlag)

            Return editFlag

        End Function

#End Region


    End Class
End Namespace
