' Converts user data from V30 to V20, covering user info collections, single users, auth user
' settings, and type and size counters. Each method makes an intermediate V23 object with the
' V30toV23 UserAuth CUser converter, passing Nothing as its destination. It then hands that
' object, with the caller's destination, to the V23-to-V20 CUser converter of DataConvertV23.
' Option Strict Off permits implicit narrowing conversions and late binding in this file, unlike
' the neighbouring files.
Option Strict Off
Option Explicit On

Namespace V30toV20.UserAuth
  Public Class CUser
    Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection) As v2.DataObject.Device.UserAuth.CUserInfoCollection
      Dim destList1 As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
      destList1 = V30toV23.UserAuth.CUser.CreateCollection(sourceList)
      CreateCollection = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(destList1)
    End Function

    Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, ByRef destList As v2.DataObject.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
      Dim convertTo As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
      ' The whole source list becomes a V23 collection before anything touches destList. The
      ' meaning of intStartIndex and of the integer result belongs to the V23-to-V20
      ' MoveCollection.
      convertTo = V30toV23.UserAuth.CUser.CreateCollection(sourceList)
      MoveCollection = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(convertTo, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' Because dest is ByVal, a destination object created by the second step reaches the caller
    ''' only through the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CUserInfo, ByVal dest As v2.DataObject.Device.UserAuth.CUserInfo) As v2.DataObject.Device.UserAuth.CUserInfo
      Dim convertTo As v2.DataObjectV23.Device.UserAuth.CUserInfo
      convertTo = V30toV23.UserAuth.CUser.ConvertItem(source, Nothing)
      ConvertItem = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(convertTo, dest)
    End Function

    Public Shared Function ConvertAuthUserSetting(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting) As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
      Dim convertTo As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
      ' Auth user settings, like the counters below, take dest ByRef and pass it unchanged, even
      ' when it is Nothing, to the V23-to-V20 step.
      convertTo = V30toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
      ConvertAuthUserSetting = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(convertTo, dest)
    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
      Dim convertTo As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
      convertTo = V30toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
      ConvertTypeCounter = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(convertTo, dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
      Dim convertTo As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
      convertTo = V30toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
      ConvertSizeCounter = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(convertTo, dest)
    End Function
  End Class
End Namespace
