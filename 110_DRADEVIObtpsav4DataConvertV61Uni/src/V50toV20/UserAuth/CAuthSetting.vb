' Converts V5.0 user-authentication settings into V2.0 data objects by chaining three converters:
' V50toV30, then V30toV23, then the V23toV20 converter in DataConvertV23. Each stage's result
' becomes the next stage's input, and the caller's destination reaches only the last stage.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Namespace V50toV20.UserAuth
    ''' <summary>Change from V5.0 to V2.0</summary>
    Public Class CAuthSetting
        ''' <summary>Convert Item From V5.0 to V2.0</summary>
        ''' <param name="source">V5.0</param>
        ''' <param name="dest">V2.0</param>
        ''' <remarks>Add 2009/04/30</remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting
            Dim v5 As DataObjectV50.Device.UserAuth.CAuthSetting = source
            Dim v2 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing

            ' IsNeedTrack is passed only to this first stage.
            Dim v3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = V50toV30.UserAuth.CAuthSetting.ConvertItem(v5, Nothing, IsNeedTrack)
            Dim v23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
            ' The V2.3 stage gets Nothing as its destination, so the caller's dest is handed on
            ' only in the final call below.
            v2 = V30toV23.UserAuth.CAuthSetting.ConvertItem(v3, v23)

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(v2, dest)
        End Function

        ''' <summary>Convert Item From V5.0 to V2.0</summary>
        ''' <param name="source">V5.0</param>
        ''' <remarks>Add 2009/04/30</remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Takes a single domain info object, despite the name, and runs it through the
            ' V50toV30 and V30toV23 stages in one nested call before the final V23toV20 step.
            Dim v23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = V30toV23.UserAuth.CAuthSetting.ConvertList(V50toV30.UserAuth.CAuthSetting.ConvertList(source))
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(v23)
        End Function

    End Class
End Namespace
