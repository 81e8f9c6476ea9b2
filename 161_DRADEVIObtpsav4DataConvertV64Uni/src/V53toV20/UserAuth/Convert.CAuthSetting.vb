' Converts user authentication settings and Active Directory domain info from the V53 model to V2
' through three stages: V53 to V30, V30 to V23, then V23 to V2. Each stage's result is taken from
' its return value, so the intermediate stages get Nothing as destination and only the final stage
' receives the caller's dest.
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports BaseConvV23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23

Namespace V53toV20.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' convert from CAuthSetting to meet with DB
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV2.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV2.Device.UserAuth.CAuthSetting
            Dim tmpV23 As DataObjectV23.Device.UserAuth.CAuthSetting
            ' IsNeedTrack goes only to this first stage. The later stages take no such flag.
            Dim tmpV30 As DataObjectV30.Device.UserAuth.CAuthSetting = V53toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack)
            tmpV23 = V30toV23.UserAuth.CAuthSetting.ConvertItem(tmpV30, Nothing)
            Return BaseConvV23toV20.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(tmpV23, dest)
        End Function

        Public Shared Function ConvertList(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV2.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' No destination object is involved. The result is whatever the V23-to-V2 converter
            ' returns for the converted V23 domain info.
            Dim tmpV23 As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = V30toV23.UserAuth.CAuthSetting.ConvertList(V53toV30.UserAuth.CAuthSetting.ConvertList(source))
            Return BaseConvV23toV20.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(tmpV23)
        End Function

    End Class
End Namespace
