' Converts user-authentication settings from the V34 data model down to V23 by chaining two
' existing converters, V34 to V30 and then V30 to V23. No field mapping lives here. Each method
' keeps no state and only passes the intermediate V30 object from the first stage to the second.
Imports dataobjectSource = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports dataobjectDest = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports dataobject34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports dataobject23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth

'2012/12/24 add 利用制限対応 start
Imports UnityV34toV30 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V34toV30
Imports UnityV30toV23 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV23
'2012/12/24 add 利用制限対応 end

Namespace V34toV23.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' The first stage starts from Nothing, so the V30 object comes from that converter. The
        ''' caller's dest is handed only to the second stage, and the value returned is whatever
        ''' that stage returns.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As dataobject34.CAuthSetting, ByRef dest As dataobject23.CAuthSetting) As dataobject23.CAuthSetting

            '2012/12/24 mod 利用制限対応 start
            Dim destV23 As dataobject23.CAuthSetting
            Dim destV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            Dim destV34 As dataobject34.CAuthSetting

            destV34 = source
            destV30 = UnityV34toV30.UserAuth.CAuthSetting.ConvertItem(destV34, destV30)
            destV23 = UnityV30toV23.UserAuth.CAuthSetting.ConvertItem(destV30, dest)
            Return destV23

        End Function

        ''' <summary>
        ''' Takes no destination, so the V23 result always comes from the V30-to-V23 converter,
        ''' built from the V30 value the first stage returns.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As dataobjectSource.Parameter.CActiveDirectoryDomainInfo) As dataobjectDest.Parameter.CActiveDirectoryDomainInfo
            Dim destV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim destV23 As dataobjectDest.Parameter.CActiveDirectoryDomainInfo

            destV30 = UnityV34toV30.UserAuth.CAuthSetting.ConvertList(source)
            destV23 = UnityV30toV23.UserAuth.CAuthSetting.ConvertList(destV30)

            Return destV23

        End Function
        '2012/12/24 mod 利用制限対応 end
    End Class
End Namespace
