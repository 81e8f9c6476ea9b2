' Converts user records and their authentication parameters from the V53 object model to V23 in
' two stages, with V30 in between. Each method first calls the V53-to-V30 converter with a Nothing
' destination, then passes the V30 result and the caller's destination or start index to the
' V30-to-V23 converter. The application option object is needed only by the first stage, which is
' why the counter converters do not take it. No field mapping happens in this class.
Imports System.Resources
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V53toV30.UserAuth
Imports PV2 = DRADEVIO.bt.psa.v2
Imports PV3 = DRADEVIO.bt.psa.v3
Imports PV4 = DRADEVIO.bt.psa.v4
Imports PV2Auth = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports PV3Auth = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports PV4Auth = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports PV2AuthPar = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports PV4AuthPar = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports PV2DCUnityToU = DRADEVIO.bt.psa.v2.DataConvertV23
Imports PV2AppOpt = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity

Namespace V53toV23.UserAuth

    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As PV4Auth.CUserInfoCollection, ByVal oAppOption As PV2AppOpt.CAppOption) As PV2Auth.CUserInfoCollection
            ' oAppOption is used only here; the V30-to-V23 CreateCollection takes just the
            ' intermediate collection.
            Dim pv3Src As PV3Auth.CUserInfoCollection = V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
            Return V30toV23.UserAuth.CUser.CreateCollection(pv3Src)
        End Function
        Public Shared Function MoveCollection(ByVal sourceList As PV4Auth.CUserInfoCollection, ByRef destList As PV2Auth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As PV2AppOpt.CAppOption) As Integer
            ' The full source is first converted into a new V30 collection. Only then are its
            ' items moved into destList at intStartIndex, and the count or index returned by that
            ' call is passed back unchanged.
            Dim pv3Src As PV3Auth.CUserInfoCollection = V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
            Return V30toV23.UserAuth.CUser.MoveCollection(pv3Src, destList, intStartIndex)
        End Function
        ''' <summary>
        ''' dest is ByVal, so a destination object replaced by the second stage is visible only
        ''' through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As PV4Auth.CUserInfo, ByVal dest As PV2Auth.CUserInfo, ByVal oAppOption As PV2AppOpt.CAppOption) As PV2Auth.CUserInfo
            Dim pv3Src As PV3Auth.CUserInfo = V53toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption)
            Return V30toV23.UserAuth.CUser.ConvertItem(pv3Src, dest)
        End Function

        Public Shared Function ConvertAuthUserSetting(source As PV4Auth.Parameter.CAuthUserSetting, ByRef dest As PV2Auth.Parameter.CAuthUserSetting, ByVal oAppOption As PV2AppOpt.CAppOption) As PV2Auth.Parameter.CAuthUserSetting
            Dim pv3Src As PV3Auth.Parameter.CAuthUserSetting = V53toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption)
            ' The V23 result is returned exactly as the second stage produced it, with no further
            ' changes.
            Dim result As PV2AuthPar.CAuthUserSetting = V30toV23.UserAuth.CUser.ConvertAuthUserSetting(pv3Src, dest)
            Return result
        End Function
        ''' <summary>
        ''' Counter conversions take no application option, because neither stage they call needs
        ''' one.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(source As PV4Auth.Parameter.CTypeCounter, ByRef dest As PV2Auth.Parameter.CTypeCounter) As PV2Auth.Parameter.CTypeCounter
            Dim pv3Src As PV3Auth.Parameter.CTypeCounter = V53toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            Return V30toV23.UserAuth.CUser.ConvertTypeCounter(pv3Src, dest)
        End Function
        ''' <summary>
        ''' Same two-stage path as the type counter, using the CUser converters at both stages.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(source As PV4Auth.Parameter.CSizeCounter, ByRef dest As PV2Auth.Parameter.CSizeCounter) As PV2Auth.Parameter.CSizeCounter
            Dim pv3Src As PV3Auth.Parameter.CSizeCounter = V53toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            Return V30toV23.UserAuth.CUser.ConvertSizeCounter(pv3Src, dest)
        End Function

    End Class

End Namespace
