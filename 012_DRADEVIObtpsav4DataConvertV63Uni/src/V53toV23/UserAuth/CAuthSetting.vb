' Converts user-authentication settings from V5.3 down to V2.3 by chaining two converters. The
' V5.3-to-V3.0 converter builds an intermediate V3.0 object, and that object is then passed to the
' V3.0-to-V2.3 converter, whose result is returned. The methods are shared and keep no state.
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports Conv53to30 = DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V53toV30.UserAuth
Imports Conv30to23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth

Namespace V53toV23.UserAuth
    '=============================================================================
    ' Class    : UserAuth.CAuthSetting
    ' Purpose  : Convert from AuthSetting V5_3 to AuthSetting V2_3 via V3_0
    '=============================================================================
    Public Class CAuthSetting

        ''' <summary>
        ''' The V3.0 stage always starts from a Nothing destination, and the caller's dest goes only
        ''' to the second stage. IsNeedTrack reaches only the first stage.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V53.CAuthSetting, _
                                           ByRef dest As V23.CAuthSetting, _
                                           ByVal IsNeedTrack As Boolean) As V23.CAuthSetting
            Dim oTemp As V30.CAuthSetting
            Dim oDest30 As V30.CAuthSetting = Nothing
            oTemp = Conv53to30.CAuthSetting.ConvertItem(source, oDest30, IsNeedTrack)
            Return Conv30to23.CAuthSetting.ConvertItem(oTemp, dest)
        End Function

        Public Shared Function ConvertList(ByVal source As V53.Parameter.CActiveDirectoryDomainInfo) As V23.Parameter.CActiveDirectoryDomainInfo
            Dim oTemp As V30.Parameter.CActiveDirectoryDomainInfo = Conv53to30.CAuthSetting.ConvertList(source)
            Return Conv30to23.CAuthSetting.ConvertList(oTemp)
        End Function
    End Class
End Namespace
