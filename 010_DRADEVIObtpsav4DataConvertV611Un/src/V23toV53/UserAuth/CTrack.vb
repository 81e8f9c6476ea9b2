' Converts user authentication track and user data from the V2.3 data objects to the V5.3 data
' objects by chaining two existing converters. Each method first runs the V2.3-to-V3.0 converter
' to get a V3.0 intermediate. It then hands that intermediate to the matching V3.0-to-V5.3
' converter and returns that converter's result. No field is mapped here, so any change to what a
' conversion produces belongs in one of those two stages. The V3.0 intermediates are locals that
' are dropped once the second stage returns. The application option used by the user conversions
' reaches only the second stage.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth,
    DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth,
    DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth,
    DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV53.UserAuth,
    DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth


Namespace V23toV53.UserAuth

    ''' <summary>
    ''' Track conversions. The item, setting and counter methods pass Nothing as the first stage's
    ''' destination, so that stage supplies the V3.0 object itself, and only the second stage ever
    ''' sees the caller's dest.
    ''' </summary>
    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection

            ' The whole V2.3 list becomes a V3.0 collection first. The returned V5.3 collection is
            ' whatever the second stage builds from that intermediate.
            Dim Temp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)

            Return DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV53.UserAuth.CTrack.CreateCollection(Temp)

        End Function

        ''' <summary>
        ''' Even when moving, stage one builds a complete V3.0 collection with CreateCollection.
        ''' Only stage two writes into destList from intStartIndex, and its Integer result is
        ''' returned unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            Dim Temp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)

            Return DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV53.UserAuth.CTrack.MoveCollection(Temp, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' dest is taken by value here, unlike in the setting and counter methods, so a reference
        ''' replaced by the second stage cannot come back through this parameter. Read the result
        ''' from the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo

            Dim Temp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertItem(Temp, dest)

        End Function

        ''' <summary>
        ''' Track settings run through both stages one object at a time, and the ByRef dest is
        ''' forwarded to the second stage as it stands.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting

            Dim Temp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTrackSetting(Temp, dest)

        End Function

        ''' <summary>
        ''' Type counters use the same two-stage chain. Stage one gets no destination, and stage two
        ''' fills or replaces the caller's dest.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

            Dim Temp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTypeCounter(Temp, dest)

        End Function

        ''' <summary>
        ''' Size counters use the same chain as the type counters.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

            Dim Temp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertSizeCounter(Temp, dest)

        End Function

    End Class

End Namespace

Namespace V23toV53.UserAuth

    ''' <summary>
    ''' User conversions follow the same chain as CTrack. The list, item and auth-user-setting
    ''' methods also take a CAppOption, which is applied only in the V3.0-to-V5.3 stage, so the
    ''' first stage works from the V2.3 data alone.
    ''' </summary>
    Public Class CUser
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection

            ' Stage one needs no option. Its V3.0 collection is what stage two converts using
            ' oAppOption.
            Dim Temp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)

            Return DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV53.UserAuth.CUser.CreateCollection(Temp, oAppOption)

        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            ' The intermediate is again a full V3.0 collection from CreateCollection. Stage two
            ' places the result in destList starting at intStartIndex, and its Integer is passed
            ' back as is.
            Dim Temp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)

            Return DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV53.UserAuth.CUser.MoveCollection(Temp, destList, intStartIndex, oAppOption)

        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo

            ' As in CTrack.ConvertItem, passing Nothing makes stage one supply the V3.0 user.
            ' Because dest is by value, callers must take the result from the return value.
            Dim Temp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV53.UserAuth.CUser.ConvertItem(Temp, dest, oAppOption)

        End Function

        ''' <summary>
        ''' The auth-user setting is the only user setting converted with the option, and again only
        ''' stage two receives it.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting

            Dim Temp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV53.UserAuth.CUser.ConvertAuthUserSetting(Temp, dest, oAppOption)

        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

            ' The counter methods take no option. They behave like CTrack's counters but call the
            ' CUser converters of both stages.
            Dim Temp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV53.UserAuth.CUser.ConvertTypeCounter(Temp, dest)

        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

            ' Size counters follow the same pattern, with ByRef dest forwarded to stage two.
            Dim Temp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV53.UserAuth.CUser.ConvertSizeCounter(Temp, dest)

        End Function

    End Class

End Namespace
