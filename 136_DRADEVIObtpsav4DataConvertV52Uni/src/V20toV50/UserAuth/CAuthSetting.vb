' Converts v2 authentication settings and Active Directory domain information to V50 by chaining
' the V20toV23, V23toV30 and V30toV50 converters, each feeding its return value to the next. Both
' methods follow one pattern: the intermediate stages receive typed Nothing destinations, and only
' the final stage receives the caller's ByRef dest.
Imports DRADEVIO.bt.psa.v2

Namespace V20toV50.UserAuth

  Public Class CAuthSetting

    ''' <summary>
    ''' Convert Obj to V50 
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV50.Device.UserAuth.CAuthSetting) As v4.DataObjectV50.Device.UserAuth.CAuthSetting
      Dim tmpObj As v2.DataObjectV23.Device.UserAuth.CAuthSetting
      Dim tmpObjV30 As v3.DataObjectV30.Device.UserAuth.CAuthSetting
      tmpObj = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, CType(Nothing, v2.DataObjectV23.Device.UserAuth.CAuthSetting))
      tmpObjV30 = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(tmpObj, CType(Nothing, v3.DataObjectV30.Device.UserAuth.CAuthSetting))
      ' Because dest is ByRef, a new object the V30toV50 step assigns to it is seen by the caller;
      ' the converted value also comes back as the return value.
      Return v4.DataConvertV52.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertItem(tmpObjV30, dest)
    End Function
   
    ''' <summary>
    ''' Convert list to V50 
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
      Dim tmpObj As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
      Dim tmpObjV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
      ' Unlike CIPFiltering.ConvertList, this list conversion takes a destination at every stage,
      ' though only a typed Nothing is supplied before the final one.
      tmpObj = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, CType(Nothing, v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo))
      tmpObjV30 = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(tmpObj, CType(Nothing, v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo))
      Return v4.DataConvertV52.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertList(tmpObjV30, dest)

    End Function
  End Class

End Namespace
