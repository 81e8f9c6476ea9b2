' Converts V55 user information, authentication user settings, and type and size counters to V23.
' It chains the V55→V30 converter with the V30→V23 converter from the v3 DataConvertV30 library.
' The application options are handed only to the first stage, while the second stage receives just
' the intermediate object and the caller's destination. The counter conversions take no options at
' all.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports V55UserAuth = DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports V23UserAuth = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports ConvV55toV30 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV30.UserAuth
Imports ConvV30toV23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth

Namespace V55toV23.UserAuth

  Public Class CUser

    Public Shared Function CreateCollection(ByVal sourceList As V55UserAuth.CUserInfoCollection, _
                                            ByVal oAppOption As CAppOption) As V23UserAuth.CUserInfoCollection
      Return ConvV30toV23.CUser.CreateCollection(ConvV55toV30.CUser.CreateCollection(sourceList, oAppOption))
    End Function

    ''' <summary>
    ''' sourceList is first fully converted into an intermediate collection, with oAppOption applied
    ''' at that stage. The V30→V23 stage then moves it into destList from intStartIndex, and its
    ''' Integer result is returned.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As V55UserAuth.CUserInfoCollection, _
                                          ByRef destList As V23UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal oAppOption As CAppOption) As Integer
      Return ConvV30toV23.CUser.MoveCollection(ConvV55toV30.CUser.CreateCollection(sourceList, oAppOption), destList, intStartIndex)
    End Function

    ''' <summary>
    ''' dest is passed ByVal, so if the second stage replaces the destination, the caller gets the
    ''' new object only as the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V55UserAuth.CUserInfo, ByVal dest As V23UserAuth.CUserInfo, _
                                       ByVal oAppOption As CAppOption) As V23UserAuth.CUserInfo
      Return ConvV30toV23.CUser.ConvertItem(ConvV55toV30.CUser.ConvertItem(source, Nothing, oAppOption), dest)
    End Function

    Public Shared Function ConvertAuthUserSetting(ByVal source As V55UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As V23UserAuth.Parameter.CAuthUserSetting, _
                                                  ByVal oAppOption As CAppOption) As V23UserAuth.Parameter.CAuthUserSetting
      Return ConvV30toV23.CUser.ConvertAuthUserSetting(ConvV55toV30.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption), dest)
    End Function

    ''' <summary>
    ''' No CAppOption is used here. Both stages convert the counter without options, and the first
    ''' stage gets Nothing as its destination.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As V55UserAuth.Parameter.CTypeCounter, ByRef dest As V23UserAuth.Parameter.CTypeCounter) As V23UserAuth.Parameter.CTypeCounter
      Return ConvV30toV23.CUser.ConvertTypeCounter(ConvV55toV30.CUser.ConvertTypeCounter(source, Nothing), dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As V55UserAuth.Parameter.CSizeCounter, ByRef dest As V23UserAuth.Parameter.CSizeCounter) As V23UserAuth.Parameter.CSizeCounter
      Return ConvV30toV23.CUser.ConvertSizeCounter(ConvV55toV30.CUser.ConvertSizeCounter(source, Nothing), dest)
    End Function

  End Class

End Namespace
