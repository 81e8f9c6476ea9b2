' Converts user-authentication track and user data from the V23 object model to the V53 model by
' chaining two existing converters. Every method first hands its V23 input to the matching V23→V30
' method. It then passes that V30 result, along with any destination, start index or app option it
' was given, to the matching V30→V53 method, and returns that method's result as is. No state is
' kept between calls, so the methods can be called in any order. The V23→V30 step never sees a
' destination or the app option: where it takes a destination it gets Nothing, so its output is an
' intermediate that only the second step consumes.
Option Strict On
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v2.PluginInterface

Namespace V23toV53.UserAuth

    ''' <summary>
    ''' Track conversions. Each method pairs with the same-named method on the CTrack classes of
    ''' both the V23toV30 and V30toV53 converters. The counter conversions here are therefore a
    ''' separate path from the CUser ones below, even though their types match.
    ''' </summary>
    Public Class CTrack
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection
            'V23→V30
            Dim oV30CTrackInfoList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            ' The whole source list becomes a V30 collection here before the V30→V53 step runs;
            ' nothing is carried item by item across the two steps.
            oV30CTrackInfoList = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
            'V30→V53
            CreateCollection = v4.DataConvertV612.UnityToUnity.V30toV53.UserAuth.CTrack.CreateCollection(oV30CTrackInfoList)

        End Function

        ''' <summary>
        ''' Builds a complete V30 collection from sourceList, then lets the V30→V53 MoveCollection
        ''' place its items into destList from intStartIndex. The Integer that call returns is
        ''' passed back unchanged. destList is ByRef here, so a reassignment made by the inner call
        ''' reaches the caller only if that call also takes it ByRef.
        ''' </summary>
        Public Shared Function MoveCollection _
                        (ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection _
                        , ByRef destList As DataObjectV53.Device.UserAuth.CTrackInfoCollection _
                        , ByVal intStartIndex As Integer) As Integer

            'V23→V30
            Dim oV30CTrackInfoList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            ' The first hop uses CreateCollection rather than a move, so intStartIndex and
            ' destList play no part until the V30→V53 step.
            oV30CTrackInfoList = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
            'V30→V53
            MoveCollection = v4.DataConvertV612.UnityToUnity.V30toV53.UserAuth.CTrack.MoveCollection _
            (oV30CTrackInfoList _
           , destList _
           , intStartIndex)

        End Function

        ''' <summary>
        ''' dest is ByVal here, unlike in the setting and counter methods. If the V30→V53 step
        ''' substitutes another object, the caller's variable still points at the old one, so the
        ''' converted item must be taken from the return value.
        ''' </summary>
        Public Shared Function ConvertItem _
                        (ByVal source As v2.DataObjectV23.Device.UserAuth.CTrackInfo _
                        , ByVal dest As DataObjectV53.Device.UserAuth.CTrackInfo) As DataObjectV53.Device.UserAuth.CTrackInfo
            'V23→V30
            Dim oV30CTrackInfo As v3.DataObjectV30.Device.UserAuth.CTrackInfo
            ' Nothing is passed as the V30 destination, so the intermediate item is only what the
            ' first step returns.
            oV30CTrackInfo = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)

            'V30→V53
            ConvertItem _
           = v4.DataConvertV612.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertItem(oV30CTrackInfo, dest)

        End Function


        Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting _
                        , ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
            'V23→V30
            Dim oV30CTrackSetting As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            Dim sV23CTrackSetting As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
            sV23CTrackSetting = source
            ' source is ByVal, so routing it through the local sV23CTrackSetting hands the V30
            ' step the same value the caller passed in.
            oV30CTrackSetting = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(sV23CTrackSetting, Nothing)

            'V30→V53
            ConvertTrackSetting _
           = v4.DataConvertV612.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTrackSetting(oV30CTrackSetting, dest)

        End Function

        ''' <summary>
        ''' Uses the CTrack variants of the counter converters. CUser has its own ConvertTypeCounter
        ''' with the same signature that goes through the CUser converters instead, so callers pick
        ''' the class that owns the counter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter _
                , ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            'V23→V30
            Dim oV30TypeCounter As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Dim sV23TypeCounter As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            sV23TypeCounter = source
            oV30TypeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(sV23TypeCounter, Nothing)

            'V30→V53
            ConvertTypeCounter _
           = v4.DataConvertV612.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTypeCounter(oV30TypeCounter, dest)

        End Function


        ''' <summary>
        ''' Same two-hop route as ConvertTypeCounter: Nothing goes to the V23→V30 step, and the
        ''' caller's ByRef dest goes only to the V30→V53 step.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter _
                        , ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            'V23→V30
            Dim oV30SizeCounter As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Dim sV23SizeCounter As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            sV23SizeCounter = source
            oV30SizeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(sV23SizeCounter, Nothing)

            'V30→V53
            ConvertSizeCounter _
           = v4.DataConvertV612.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertSizeCounter(oV30SizeCounter, dest)

        End Function

    End Class

    ''' <summary>
    ''' User conversions. oAppOption, a V2 plugin option object, is taken by the collection, item
    ''' and auth-setting methods, while the counter methods take none.
    ''' </summary>
    Public Class CUser
        Public Shared Function CreateCollection _
                        (ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection _
                        , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV53.Device.UserAuth.CUserInfoCollection

            'V23→V30
            Dim oV30CUserInfoCollection As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            ' The V23→V30 step takes no app option, so oAppOption can affect the result only in
            ' the V30→V53 step.
            oV30CUserInfoCollection = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)

            'V30→V53
            CreateCollection = v4.DataConvertV612.UnityToUnity.V30toV53.UserAuth.CUser.CreateCollection(oV30CUserInfoCollection, oAppOption)
        End Function


        ''' <summary>
        ''' Same pattern as CTrack.MoveCollection, with oAppOption added as the last argument of the
        ''' V30→V53 move; the inner call's Integer is returned unchanged.
        ''' </summary>
        Public Shared Function MoveCollection _
                        (ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection _
                        , ByRef destList As DataObjectV53.Device.UserAuth.CUserInfoCollection _
                        , ByVal intStartIndex As Integer _
                        , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            'V23→V30
            Dim oV30CUserInfoCollection As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            oV30CUserInfoCollection = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)

            'V30→V53
            MoveCollection _
           = v4.DataConvertV612.UnityToUnity.V30toV53.UserAuth.CUser.MoveCollection(oV30CUserInfoCollection, destList, intStartIndex, oAppOption)

        End Function

        ''' <summary>
        ''' dest is ByVal, so only the returned object is sure to be the converted user. oAppOption
        ''' goes to the second step only.
        ''' </summary>
        Public Shared Function ConvertItem _
                        (ByVal source As v2.DataObjectV23.Device.UserAuth.CUserInfo _
                        , ByVal dest As DataObjectV53.Device.UserAuth.CUserInfo _
                        , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV53.Device.UserAuth.CUserInfo

            'V23→V30
            Dim oV30CUserInfo As v3.DataObjectV30.Device.UserAuth.CUserInfo
            oV30CUserInfo = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)

            'V30→V53
            ConvertItem _
           = v4.DataConvertV612.UnityToUnity.V30toV53.UserAuth.CUser.ConvertItem(oV30CUserInfo, dest, oAppOption)

        End Function


        ''' <summary>
        ''' dest is ByRef and forwarded together with oAppOption to the V30→V53 step, while the
        ''' V23→V30 step gets Nothing as its destination.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting _
                        (ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting _
                        , ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting _
                        , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting

            'V23→V30
            Dim oV30AuthUserSetting As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            Dim sV23CAuthUserSetting As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
            sV23CAuthUserSetting = source
            oV30AuthUserSetting = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(sV23CAuthUserSetting, Nothing)

            'V30→V53
            ConvertAuthUserSetting _
           = v4.DataConvertV612.UnityToUnity.V30toV53.UserAuth.CUser.ConvertAuthUserSetting(oV30AuthUserSetting, dest, oAppOption)

        End Function

        ''' <summary>
        ''' Counterpart of CTrack.ConvertTypeCounter that routes through the CUser converters on
        ''' both steps.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter _
                                , ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

            'V23→V30
            Dim oV30TypeCounter As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Dim sV23TypeCounter As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            sV23TypeCounter = source
            oV30TypeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(sV23TypeCounter, Nothing)

            'V30→V53
            ConvertTypeCounter _
           = v4.DataConvertV612.UnityToUnity.V30toV53.UserAuth.CUser.ConvertTypeCounter(oV30TypeCounter, dest)

        End Function

        ''' <summary>
        ''' Counterpart of CTrack.ConvertSizeCounter, routed through the CUser converters on both
        ''' steps.
        ''' </summary>
        Public Shared Function ConvertSizeCounter _
                            (ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter _
                            , ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

            'V23→V30
            Dim oV30SizeCounter As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Dim sV23SizeCounter As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            sV23SizeCounter = source
            oV30SizeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(sV23SizeCounter, Nothing)

            'V30→V53
            ConvertSizeCounter _
           = v4.DataConvertV612.UnityToUnity.V30toV53.UserAuth.CUser.ConvertSizeCounter(oV30SizeCounter, dest)

        End Function


    End Class
End Namespace
