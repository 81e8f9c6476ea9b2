' Converts v50 authentication settings down to the v20 object model by chaining three converters,
' each fed the previous result: v50 to v30, v30 to v23, then v23 to v20. The intermediate objects
' are always built fresh by passing Nothing, and only the last stage sees the caller's dest.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth

Namespace V50toV20.UserAuth

    Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting, _
                                         ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, _
                                         ByVal IsNeedTrack As Boolean _
                                        ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting

            ' IsNeedTrack reaches only this first stage; the later stages take no such flag.
            Dim v30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = V50toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack)

            Dim v23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = V30toV23.UserAuth.CAuthSetting.ConvertItem(v30, Nothing)

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(v23, dest)

        End Function


        ''' <summary>
        ''' Takes and returns a single domain info object, run through the same three stages with no
        ''' dest at any step.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                          ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim v23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = V30toV23.UserAuth.CAuthSetting.ConvertList(V50toV30.UserAuth.CAuthSetting.ConvertList(source))

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(v23)

        End Function

    End Class
End Namespace
