Imports System
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V31toV30.Common


Namespace V31toV30.UserAuth
    ''' <summary>
    ''' Both members forward to DataConvertV31's UserAuth.CAuthSetting.
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' Convert from Unity v31 to Unity v30.
        ''' </summary>
        ''' <param name="source">Unity v31.</param>
        ''' <param name="dest">Unity v30.</param>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting

            ' dest is ByRef, so the caller's variable follows any replacement made by the
            ' delegated method.
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CAuthSetting.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' Convert from Unity v31 to Unity v30.
        ''' </summary>
        ''' <param name="source">Unity v31.</param>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Despite its name, this converts a single domain info object and returns a new V30
            ' one.
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CAuthSetting.ConvertList(source)

        End Function

    End Class

End Namespace
