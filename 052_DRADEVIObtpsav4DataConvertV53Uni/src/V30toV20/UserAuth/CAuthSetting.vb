' Converts user-authentication settings from V3.0 to V2.0 by way of V2.3. ConvertItem maps the
' whole authentication setting and ConvertList maps one Active Directory domain-info parameter.
' Each calls the V3.0-to-V2.3 stage and then the V2.3-to-V2.0 stage.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports source2V23 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV23
Imports dest3V23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20

Namespace V30toV20.UserAuth

  Public Class CAuthSetting

    Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DataObject.Device.UserAuth.CAuthSetting) _
                                       As DataObject.Device.UserAuth.CAuthSetting

      ' This is the stage-one output, requested with a Nothing target so the caller's dest is
      ' given only to the V2.3-to-V2.0 stage.
      Dim source2 As DataObjectV23.Device.UserAuth.CAuthSetting
      Dim dest3 As DataObject.Device.UserAuth.CAuthSetting

      'V3.0 is converted to V2.3. 
      source2 = source2V23.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
      'V2.3 is converted to V2.0. 
      dest3 = dest3V23.UserAuth.CAuthSetting.ConvertItem(source2, dest)

      Return dest3

    End Function


    ''' <summary>
    ''' Despite the name ConvertList, this takes a single CActiveDirectoryDomainInfo and has no
    ''' target argument; the second stage's return value is the whole result.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                       As DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

      Dim source2 As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
      Dim dest3 As DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

      'V3.0 is converted to V2.3. 
      source2 = source2V23.UserAuth.CAuthSetting.ConvertList(source)
      'V2.3 is converted to V2.0. 
      dest3 = dest3V23.UserAuth.CAuthSetting.ConvertList(source2)

      Return dest3

    End Function

  End Class

End Namespace
