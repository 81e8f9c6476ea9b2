Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth

Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter

Namespace V30toV20.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' Unlike the weekly timer converter, this method does not allocate dest. dest reaches the
        ''' second stage as given, Nothing included, and because it is ByRef, any instance assigned
        ''' to it reaches the caller.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As v2.DataObject.Device.UserAuth.CAuthSetting) As v2.DataObject.Device.UserAuth.CAuthSetting
            Dim V323Dest As v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
            V323Dest = V30toV23.UserAuth.CAuthSetting.ConvertItem(source, V323Dest)

            Return V23toV20.UserAuth.CAuthSetting.ConvertItem(V323Dest, dest)
        End Function


        ''' <summary>
        ''' Works on a single domain-info object with no destination argument. The version 2.3 value
        ''' only feeds the second stage.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim V323 As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            V323 = V30toV23.UserAuth.CAuthSetting.ConvertList(source)

            Return V23toV20.UserAuth.CAuthSetting.ConvertList(V323)
        End Function

    End Class

End Namespace
