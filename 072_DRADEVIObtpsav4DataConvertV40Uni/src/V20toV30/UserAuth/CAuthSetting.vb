' Converts user authentication settings from the 2.0 object model to 3.0 by chaining two
' converters. The V20toV23 converter builds a 2.3 object, and the V23toV30 converter from the v4
' conversion library turns that into the 3.0 object that is returned. One function handles the
' whole authentication setting and the other the Active Directory domain information. Both keep
' the same stage order, and neither touches the data between the stages.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter

Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth
Imports DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V23toV30.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth

Namespace V20toV30.UserAuth
    ''' <summary>
    ''' 認証設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting
        ''' <summary>
        ''' CAuthSetting Dto2Dto
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CAuthSetting, _
                    ByRef dest As v3.DataObjectV30.Device.UserAuth.CAuthSetting) As v3.DataObjectV30.Device.UserAuth.CAuthSetting
            Dim sourceTemp As v2.DataObject.Device.UserAuth.CAuthSetting = source
            Dim destTempOther As v3.DataObjectV30.Device.UserAuth.CAuthSetting
            Dim destTemp As v2.DataObjectV23.Device.UserAuth.CAuthSetting
            Dim destTempOtherA As v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
            ' Because destTempOtherA is Nothing, the first stage always starts without an existing
            ' 2.3 target; only the second stage sees the caller's dest.
            destTemp = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(sourceTemp, destTempOtherA)
            ' The 3.0 setting handed back to the caller is this second-stage return value.
            destTempOther = v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(destTemp, dest)
            Return destTempOther
        End Function

        ''' <summary>
        ''' CActiveDirectoryDomainInfo Dto2Dto
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
        ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim sourceTemp As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = source
            Dim destTempOther As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim destTemp As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim destTempOtherA As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            ' ConvertList works on one domain-info object and calls the ConvertList function of
            ' each stage converter in the same two-step order.
            destTemp = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(sourceTemp, destTempOtherA)
            destTempOther = v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(destTemp, dest)
            Return destTempOther
        End Function
    End Class
End Namespace
