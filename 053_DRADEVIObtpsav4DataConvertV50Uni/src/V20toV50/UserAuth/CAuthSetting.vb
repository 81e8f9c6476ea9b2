Option Strict On
Option Explicit On
Imports Microsoft.VisualBasic
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Namespace V20toV50.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' Domain Information
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV2.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV50.Device.UserAuth.CAuthSetting) _
                                           As DataObjectV50.Device.UserAuth.CAuthSetting
            Dim dataV23 As DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
            ' Each local is overwritten with its stage's return value, so the next stage works
            ' from the returned object rather than from the Nothing passed in.
            dataV23 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, dataV23)
            Dim dataV30 As DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            dataV30 = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(dataV23, dataV30)
            Dim dataV50 As DataObjectV50.Device.UserAuth.CAuthSetting
            dataV50 = DataConvertV50.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertItem(dataV30, dest)

            Return dataV50
        End Function
        Public Shared Function ConvertList(ByVal source As DataObjectV2.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                           As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim dataV23 As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            ' ConvertList follows the same three steps as ConvertItem, but it calls each stage's
            ' ConvertList and passes a destination argument to each one.
            dataV23 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, dataV23)
            Dim dataV30 As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            dataV30 = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(dataV23, dataV30)
            Dim dataV40 As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' The 5.0 result is stored in a local named dataV40 and returned unchanged. Its
            ' handling of a Nothing source rests entirely with the three called converters.
            dataV40 = DataConvertV50.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertList(dataV30, dest)

            Return dataV40
        End Function
    End Class
End Namespace
