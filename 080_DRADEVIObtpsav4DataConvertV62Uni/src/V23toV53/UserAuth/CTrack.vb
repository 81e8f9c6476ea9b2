' Converts user-authentication track data and user data from the V23 object model to the V53
' object model by chaining two existing converters. Each public method first runs the V23-to-V30
' converter, then passes the V30 result to the V30-to-V53 converter and returns what that stage
' returns. The V30 objects live only inside each call, and neither class keeps any state, so the
' methods can be called in any order. CTrack covers track collections, items, settings and
' counters. CUser covers the same shapes for user records and also passes a CAppOption to the
' second stage only.
Imports System
Imports _myNS23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports _myNS53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth

Namespace V23toV53.UserAuth
    '------------------------------------------------------------------------------
    '/*----------------------------------------------------------------------------*/
    '/* CTrack Convert Class                                                       */
    '/*                                                               .NET 2011/02/02*/
    '/*  機 能                                                                     */
    '/*      ユーザー認証系のTrackの変換処理を行う                                 */
    '/*                                                                            */
    '/*  変 更  履 歴                                                              */
    '/*   2010/02/02   ObjectVersionの予約語を削除                                 */
    '/*----------------------------------------------------------------------------*/
    Public Class CTrack

        ''' <summary>
        ''' Builds a new V53 track collection in two passes: first the whole V23 list becomes a new
        ''' V30 collection, then the V30-to-V53 stage turns that collection into the returned V53
        ''' one.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As _myNS23.CTrackInfoCollection) As _myNS53.CTrackInfoCollection
            Dim oV30TrackInfoCollection As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

            ' The V30 collection is a temporary carrier between the two formats; it is neither
            ' returned nor kept after the call.
            oV30TrackInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack. _
                                      CreateCollection(sourceList)

            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV53.UserAuth.CTrack. _
                   CreateCollection(oV30TrackInfoCollection)

        End Function


        ''' <summary>
        ''' Fills an existing V53 collection instead of building a new one. The source is still
        ''' converted whole into a fresh V30 collection, and only the second stage moves the entries
        ''' into destList, starting at intStartIndex. The Integer result comes from that stage
        ''' unchanged. destList is ByRef, so that stage can replace the caller's collection
        ''' reference.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As _myNS23.CTrackInfoCollection,
                                              ByRef destList As _myNS53.CTrackInfoCollection,
                                              ByVal intStartIndex As Integer) As Integer

            Dim oV30TrackInfoCollection As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

            ' CreateCollection is used here, not MoveCollection, because the V30 side has no
            ' existing destination to fill.
            oV30TrackInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack. _
                                      CreateCollection(sourceList)

            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV53.UserAuth.CTrack. _
                                MoveCollection(oV30TrackInfoCollection, destList, intStartIndex)


        End Function


        ''' <summary>
        ''' Converts one track entry. dest is ByVal here, so if the second stage builds a new
        ''' object, the caller gets it only through the return value, not through its own dest
        ''' variable.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As _myNS23.CTrackInfo,
                                           ByVal dest As _myNS53.CTrackInfo) As _myNS53.CTrackInfo
            Dim oV30TrackInfo As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo

            ' No V30 object exists yet, so Nothing is passed as the V30 destination, and only this
            ' call's return value carries the V30 result forward.
            oV30TrackInfo = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack. _
                                        ConvertItem(source, Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV53.UserAuth.CTrack. _
                                        ConvertItem(oV30TrackInfo, dest)
        End Function

        ''' <summary>
        ''' Same two-stage chain for the track setting block. Here dest is ByRef, and the caller's
        ''' variable itself is handed to the V30-to-V53 stage.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As _myNS23.Parameter.CTrackSetting,
                                                   ByRef dest As _myNS53.Parameter.CTrackSetting) As _myNS53.Parameter.CTrackSetting
            Dim oV30TrackSetting As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            ' iSources has the same type as source and refers to the same object; it only restates
            ' the V23 type in full.
            Dim iSources As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = source

            oV30TrackSetting = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack. _
                                        ConvertTrackSetting(iSources, Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV53.UserAuth.CTrack. _
                                        ConvertTrackSetting(oV30TrackSetting, dest)
        End Function

        ''' <summary>
        ''' Converts the type counter through the CTrack stage classes. CUser has a method with the
        ''' same signature that calls the CUser stage classes instead, so the class used decides
        ''' which conversion rules apply.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As _myNS23.Parameter.CTypeCounter,
                                                  ByRef dest As _myNS53.Parameter.CTypeCounter) As _myNS53.Parameter.CTypeCounter

            Dim oV30Counter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Dim iSources As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = source

            oV30Counter = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack. _
                                        ConvertTypeCounter(iSources, Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV53.UserAuth.CTrack. _
                                        ConvertTypeCounter(oV30Counter, dest)
        End Function

        ''' <summary>
        ''' Same pattern for the size counter, again routed through the CTrack stage classes rather
        ''' than the CUser ones.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As _myNS23.Parameter.CSizeCounter,
                                                  ByRef dest As _myNS53.Parameter.CSizeCounter) As _myNS53.Parameter.CSizeCounter

            Dim oV30Counter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Dim iSources As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = source

            oV30Counter = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack. _
                                        ConvertSizeCounter(iSources, Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV53.UserAuth.CTrack. _
                                        ConvertSizeCounter(oV30Counter, dest)
        End Function

    End Class

    ''' <summary>
    ''' Two-stage V23-to-V53 conversion for user records and their settings. The collection, item
    ''' and setting methods take a CAppOption, but only the V30-to-V53 calls receive it; the
    ''' V23-to-V30 calls take no option.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' Builds a new V53 user collection through a temporary V30 collection. oAppOption can
        ''' affect only the second conversion.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As _myNS23.CUserInfoCollection,
                                                ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                                As _myNS53.CUserInfoCollection

            Dim oV30UserInfoCollection As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection

            oV30UserInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser. _
                                      CreateCollection(sourceList)

            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV53.UserAuth.CUser. _
                   CreateCollection(oV30UserInfoCollection, oAppOption)

        End Function

        ''' <summary>
        ''' Converts the whole source into a temporary V30 collection, then has the second stage
        ''' place its entries into destList from intStartIndex using oAppOption. The returned
        ''' Integer is that stage's result, passed through unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As _myNS23.CUserInfoCollection,
                                              ByRef destList As _myNS53.CUserInfoCollection,
                                              ByVal intStartIndex As Integer,
                                              ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                              As Integer

            Dim oV30UserInfoCollection As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection

            oV30UserInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser. _
                                      CreateCollection(sourceList)

            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV53.UserAuth.CUser. _
                                MoveCollection(oV30UserInfoCollection, destList, intStartIndex, oAppOption)

        End Function

        ''' <summary>
        ''' Converts one user entry. dest is ByVal, so a replacement object made by the second stage
        ''' reaches the caller only through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As _myNS23.CUserInfo,
                                           ByVal dest As _myNS53.CUserInfo,
                                           ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                           As _myNS53.CUserInfo

            Dim oV30UserInfo As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo
            Dim tmp53UserInfo As _myNS53.CUserInfo

            oV30UserInfo = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser. _
                                        ConvertItem(source, Nothing)

            ' tmp53UserInfo holds exactly what the second stage returned, and that value is
            ' returned without change.
            tmp53UserInfo = DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV53.UserAuth.CUser. _
                                        ConvertItem(oV30UserInfo, dest, oAppOption)
            Return tmp53UserInfo
        End Function

        ''' <summary>
        ''' Converts the authenticated-user setting block. dest is ByRef and goes to the second
        ''' stage together with oAppOption.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As _myNS23.Parameter.CAuthUserSetting,
                                                      ByRef dest As _myNS53.Parameter.CAuthUserSetting,
                                                      ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                                      As _myNS53.Parameter.CAuthUserSetting
            Dim oV30UserInfoSetting As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            Dim iSources As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = source

            oV30UserInfoSetting = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser. _
                                     ConvertAuthUserSetting(iSources, Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV53.UserAuth.CUser. _
                                        ConvertAuthUserSetting(oV30UserInfoSetting, dest, oAppOption)

        End Function

        ''' <summary>
        ''' Type-counter conversion through the CUser stage classes, which differ from the ones
        ''' CTrack.ConvertTypeCounter calls.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As _myNS23.Parameter.CTypeCounter,
                                                  ByRef dest As _myNS53.Parameter.CTypeCounter) As _myNS53.Parameter.CTypeCounter

            Dim oV30Counter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Dim iSources As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = source

            oV30Counter = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser. _
                                        ConvertTypeCounter(iSources, Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV53.UserAuth.CUser. _
                                        ConvertTypeCounter(oV30Counter, dest)
        End Function

        ''' <summary>
        ''' Size-counter conversion through the CUser stage classes. Like the other counter methods,
        ''' it takes no CAppOption.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As _myNS23.Parameter.CSizeCounter,
                                                  ByRef dest As _myNS53.Parameter.CSizeCounter) As _myNS53.Parameter.CSizeCounter

            Dim oV30Counter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Dim iSources As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = source

            oV30Counter = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser. _
                                        ConvertSizeCounter(iSources, Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV53.UserAuth.CUser. _
                                        ConvertSizeCounter(oV30Counter, dest)
        End Function

    End Class


End Namespace
