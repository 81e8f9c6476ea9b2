' Converts V2 authentication settings and Active Directory domain info to V4.2.2 by chaining three
' existing converters: V20toV23, then V23toV30, then V30toV422. Data flows from the innermost call
' outward, each stage's output feeding the next. The class holds no state.
Option Strict On
Option Explicit On
Option Infer On

Namespace V20toV422.UserAuth
  Public Class CAuthSetting
#Region "UPGRADE V4.2.2"
    ''' <summary>CAuthSettingをV4.2.2バージョンのCAuthSettingに変換</summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CAuthSetting
      ' The V20toV23 and V23toV30 stages get Nothing as their destination, so only the final
      ' V30toV422 stage receives the caller's dest.
      Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV422.UserAuth.CAuthSetting.ConvertItem( _
               V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem( _
                 V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing), dest)
    End Function

    ''' <summary>CActiveDirectoryDomainInfoをV4.2.2バージョンのCActiveDirectoryDomainInfoに変換</summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertList(ByVal source As bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                               , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                               ) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
      ' Same three-stage chain as ConvertItem, for CActiveDirectoryDomainInfo; source is a single
      ' object, not a list, and the caller's dest reaches only the last stage.
      Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV422.UserAuth.CAuthSetting.ConvertList( _
               V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList( _
                 V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), Nothing), dest)
    End Function
#End Region
  End Class
End Namespace
