' Converts V61 authentication settings to the V20 object model by chaining three converters: V61
' to V30, then V30 to V23, then V23 to V20. Each stage's output feeds the next, and the earlier
' stages get Nothing as their destination.
Option Explicit On
Option Strict On

Namespace V61toV20.UserAuth
 Public Class CAuthSetting

#Region "Convert"

  ''' <summary>
  ''' CAuthSetting conversion
  ''' </summary>
  ''' <param name="source">Source CAuthSetting</param>
  ''' <param name="dest">Destination CAuthSetting</param>
  ''' <returns>Destination CAuthSetting</returns>
  Public Shared Function ConvertItem( _
            ByVal source As _
                DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CAuthSetting, _
            ByRef dest As _
                DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, _
            ByVal IsNeedTrack As Boolean _
  ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting

    ' Only this first stage receives IsNeedTrack; the V30 to V23 and V23 to V20 calls take no such
    ' flag.
    Dim tmp30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
    tmp30 = V61toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack)
    Dim tmp23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
    tmp23 = V30toV23.UserAuth.CAuthSetting.ConvertItem(tmp30, Nothing)
    ' dest reaches only this final stage, so how that stage treats an existing object decides what
    ' the caller gets back.
    Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(tmp23, dest)
  End Function

  ''' <summary>
  ''' CActiveDirectoryDomainInfo conversion
  ''' </summary>
  ''' <param name="source">Source CActiveDirectoryDomainInfo</param>
  ''' <returns>Destination CActiveDirectoryDomainInfo</returns>
  Public Shared Function ConvertList( _
                ByVal source As _
                    DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
        ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
    Dim tmp23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
    ' Despite the name, a single domain info object is converted here, through the same three
    ' stages read inside out.
    tmp23 = V30toV23.UserAuth.CAuthSetting.ConvertList(V61toV30.UserAuth.CAuthSetting.ConvertList(source))
    Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(tmp23)
  End Function
#End Region

End Class
End Namespace
