' Converts user-authentication settings from V62 objects to V2.0 objects by chaining three
' converters: V62 to V30, then V30 to V23, then V23 to V20. Each intermediate object is built
' fresh, and only the last step sees the caller's destination.
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23

Namespace V62toV20.UserAuth
Public Class CAuthSetting

#Region "Convert"
    ''' <summary>
    ''' Convert CAuthSetting from Unity version V62 to 2.0
    ''' </summary>
    ''' <param name="source">CAuthSetting (V62 Unity)</param>
    ''' <returns>CAuthSetting (V20 Unity)</returns>
    Public Shared Function ConvertItem(ByVal source As DataObjectV62.Device.UserAuth.CAuthSetting, _
                              ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, _
                              ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting

        ' IsNeedTrack is given only to this first step. The later steps take no such flag.
        Dim destTemp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = V62toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack)
        ' Because Nothing is passed as the destination, the V23 step creates its own object
        ' instead of filling one supplied by the caller.
        Dim destTemp1 As DataObjectV23.Device.UserAuth.CAuthSetting = V30toV23.UserAuth.CAuthSetting.ConvertItem(destTemp, Nothing)
        ' Whatever the V23-to-V20 step returns is passed straight back to the caller.
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(destTemp1, dest)

    End Function

    Public Shared Function ConvertList(ByVal source As DataObjectV62.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' The domain info follows the same route. The innermost call runs first, so its V30 result
        ' feeds the V23 conversion.
        Dim destTemp As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = V30toV23.UserAuth.CAuthSetting.ConvertList(V62toV30.UserAuth.CAuthSetting.ConvertList(source))
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(destTemp)
    End Function
#End Region

End Class
End Namespace
