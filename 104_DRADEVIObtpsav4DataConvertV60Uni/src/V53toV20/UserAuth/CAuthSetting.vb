' Converts V53 authentication settings and Active Directory domain information to the V20 data
' objects by passing them through the V53 to V30, V30 to V23 and V23 to V20 converters in that
' order. Each stage consumes the previous stage's return value. In ConvertItem only the last stage
' sees the caller's destination, and ConvertList uses no destination at all.
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V53toV30.UserAuth
Namespace V53toV20.UserAuth
    ''' <summary>
    ''' Has no fields; both methods are shared and keep no state between calls.
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' ÉRÉsÅ[ êFèÿê›íËÉäÉXÉgê›íË
        ''' </summary>
        ''' <param name="source">ÉRÉsÅ[å≥[V30]</param>
        ''' <param name="dest">ÉRÉsÅ[êÊ[List]</param>
        ''' <param name="IsNeedTrack">USDÇ©ÇÁèoóÕÇÃéûÇÕÉgÉâÉbÉí</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Shadows Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CAuthSetting, _
                                                   ByRef dest As psa.v2.DataObject.Device.UserAuth.CAuthSetting, _
                                                   ByVal IsNeedTrack As Boolean) _
                                                   As psa.v2.DataObject.Device.UserAuth.CAuthSetting
            ' IsNeedTrack is given only to the V53 to V30 stage, because the later stages take no
            ' such argument. Whatever it changes must therefore already be present in the V30
            ' result.
            Dim temp1 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            Dim temp2 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting
            ' Unlike the weekly timer conversions, dest is passed to the final stage unchanged. A
            ' Nothing dest is therefore not replaced here, and how it is handled rests with the
            ' V23 to V20 stage.
            Dim temp3 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing

            'V53 >>> V30
            temp1 = v4.DataConvertV60.UnityToUnity.V53toV30.UserAuth.CAuthSetting.ConvertItem(source, temp1, IsNeedTrack)

            'V30 >>> V23
            temp2 = v4.DataConvertV60.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(temp1, temp3)

            'V23 >>> V20
            Return psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(temp2, dest)

        End Function

        ''' <summary>
        ''' ÉRÉsÅ[ É^fGDÉäÉXÉgÉãÅ[Éèèÿïs
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Shadows Function ConvertList(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                                   As psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            'V53 >>> V30
            'V30 >>> V23
            Dim temp1 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = _
                psa.v4.DataConvertV60.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(psa.v4.DataConvertV60.UnityToUnity.V53toV30.UserAuth.CAuthSetting.ConvertList(source))

            'V23 >>> V20
            Return psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(temp1)
        End Function

    End Class
End Namespace
