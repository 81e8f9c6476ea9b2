' Converts V23 user info, user lists, authentication user settings, and type and size counters to
' V322 by way of V40. Every method runs the V23toV40 converter first, gives its result to the
' same-named V40toV322 method, and returns that method's result. No state is kept between calls.
Namespace V23toV322.UserAuth
  Public Class CUser

    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection
      Return V40toV322.UserAuth.CUser.CreateCollection(V23toV40.UserAuth.CUser.CreateCollection(sourceList))
    End Function

    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
      ' The whole sourceList is first copied into a new V40 collection with CreateCollection, not
      ' MoveCollection. Only the V40toV322 step writes into destList from intStartIndex and
      ' supplies the returned Integer.
      Return V40toV322.UserAuth.CUser.MoveCollection(V23toV40.UserAuth.CUser.CreateCollection(sourceList), destList, intStartIndex)
    End Function

    ''' <summary>
    ''' Unlike most converters here, dest is ByVal. If the V40toV322 step replaces dest with a new
    ''' object, the caller's variable does not change, so read the result from the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo
      Return V40toV322.UserAuth.CUser.ConvertItem(V23toV40.UserAuth.CUser.ConvertItem(source, Nothing), dest)
    End Function

    Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting
      Return V40toV322.UserAuth.CUser.ConvertAuthUserSetting(V23toV40.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), dest)
    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter
      Return V40toV322.UserAuth.CUser.ConvertTypeCounter(V23toV40.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter
      Return V40toV322.UserAuth.CUser.ConvertSizeCounter(V23toV40.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)
    End Function
  End Class
End Namespace
