' Converts V55 user-authentication settings and Active Directory domain info down to the V20
' object model by chaining three converters: m_NV (V55 to V30), klst (V30 to V23), then ksdy (V23
' to V20). Each stage's output type is the next stage's input type, so the order of the calls is
' fixed. The class keeps no state of its own between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports m_NV = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV30.UserAuth


Imports kcmn = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity
Imports klst = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV23.UserAuth
Imports ksdy = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth

Namespace V55toV20.UserAuth
''' <summary>
 '''     A. CAuthSetting( ) => V20
 '''         1. CAuthSetting => V20 OK
 '''         2. CAuthSetting.Admission=> V20 OK
 '''             
 '''         3. CListDomainInfo => V20 OK
 ''' </summary>
Public Class CAuthSetting

    ''' <summary>
    ''' SECTION 3: Convert Item
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting
      ' Only the first stage receives IsNeedTrack, and both inner stages get Nothing as their
      ' destination, so the caller's dest is used solely by the final V23-to-V20 step.
      Dim o As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = klst.CAuthSetting.ConvertItem(m_NV.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack), Nothing)
      Return ksdy.CAuthSetting.ConvertItem(o, dest)
    End Function

    ''' <summary>
    ''' Convert List
    ''' </summary>
    ''' <param name="source">a source domain info</param>
    Public Shared Function ConvertList(ByVal source As Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
      ' Same three-stage chain as ConvertItem, but with no destination or tracking flag; the V30
      ' result of m_NV goes straight into the V30-to-V23 step.
      Dim o As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = klst.CAuthSetting.ConvertList(m_NV.CAuthSetting.ConvertList(source))
      Return ksdy.CAuthSetting.ConvertList(o)
    End Function ' ConvertList 
    '************************************************************************************
  End Class ' CAuthSetting

End Namespace
