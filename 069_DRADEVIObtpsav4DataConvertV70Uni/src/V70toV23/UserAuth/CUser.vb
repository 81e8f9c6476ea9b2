' Converts v7.0 user records, user-auth settings and counters to v2.3 in two steps: V70toV30 from
' the v7.0 converter library, then V30toV23 from the v3.0 library. Every method passes Nothing as
' the v3.0 destination, so the caller's dest is seen only by the second step. Where an AppOption
' is taken, only the first step receives it; the two counter methods take none.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV70
Imports DRADEVIO.bt.psa.v2
Namespace V70toV23.UserAuth
''' <summary>
''' User
''' </summary>
''' <remarks></remarks>
Public Class CUser

    ''' <summary>
    ''' Convert UserInfo List
    ''' </summary>
    ''' <param name="sourceList">source list</param>
    ''' <param name="oAppOption">The AppOption.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Shared Function CreateCollection(ByVal sourceList As DataObjectV70.Device.UserAuth.CUserInfoCollection, _
                                ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV23.Device.UserAuth.CUserInfoCollection
        ' The v3.0 collection built from the whole source list is converted as a unit by the
        ' second step.
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(DataConvertV70.UnityToUnity.V70toV30.UserAuth.CUser.CreateCollection(sourceList, _
                                                        oAppOption))
    End Function

    ''' <summary>
    ''' Convert UserInfo List
    ''' </summary>
    ''' <param name="sourceList">source list</param>
    ''' <param name="destList">destination list</param>
    ''' <param name="intStartIndex">The index that want to start moving.</param>
    ''' <param name="oAppOption">The AppOption.</param>
    ''' <returns>number of moved item</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV70.Device.UserAuth.CUserInfoCollection, _
                                         ByRef destList As DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                         ByVal intStartIndex As Integer, _
                                         ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

        ' The start index goes only to the move step, so CreateCollection always receives the
        ' whole source list. The second step then moves items into destList starting at
        ' intStartIndex, and the count it returns is what this method returns.
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(DataConvertV70.UnityToUnity.V70toV30.UserAuth.CUser.CreateCollection(sourceList, _
                                                                                                                            oAppOption), _
                                                     destList, intStartIndex)
    End Function

    ''' <summary>
    ''' Convert UserInfo item
    ''' </summary>
    ''' <param name="source">Source User info</param>
    ''' <param name="dest">Destination User info</param>
    ''' <returns>Destination User info</returns>
    ''' <remarks></remarks>
    Shared Function ConvertItem(ByVal source As DataObjectV70.Device.UserAuth.CUserInfo, _
                                ByVal dest As DataObjectV23.Device.UserAuth.CUserInfo, _
                                ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV23.Device.UserAuth.CUserInfo
        ' dest is ByVal here, so if the second step replaces it, the caller's variable is not
        ' updated; callers should take the returned object.
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(DataConvertV70.UnityToUnity.V70toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), dest)
    End Function

    ''' <summary>
    ''' Convert CAuthUserSetting
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <param name="oAppOption">The AppOption.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV70.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
        ' Unlike ConvertItem, dest is ByRef here, and oAppOption again goes only to the V70toV30
        ' step.
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(DataConvertV70.UnityToUnity.V70toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption), _
                                                              dest)
    End Function

    ''' <summary>
    ''' Convert TypeCounter
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV70.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        ' Counters need no AppOption; the two steps are chained the same way, with Nothing as the
        ' middle destination.
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(DataConvertV70.UnityToUnity.V70toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)
    End Function


    ''' <summary>
    ''' Convert SizeCounter
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV70.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        ' The same two-step chain as ConvertTypeCounter, applied to the size counter.
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(DataConvertV70.UnityToUnity.V70toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)
    End Function

End Class

End Namespace
