' Converts track info records, their collections, and the track-setting, type-counter and
' size-counter parameters from the 5.2.1 model to the 2.0 model. Every method runs the same fixed
' chain: 5.2.1 to 3.0, then 3.0 to 2.3, then 2.3 to 2.0, with each stage's output fed to the next.
' The collection and item methods nest the first two calls into one expression. Only the final
' stage sees the caller's destination, and the class keeps no state, so its methods can be called
' in any order.
Option Strict On
Imports DRADEVIO.bt.psa.v2.DataObject
Imports D30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DV20 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports PV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports PV20 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption


Namespace V521toV20.UserAuth
    Public Class CTrack

#Region "collection"

        ''' <summary>
        ''' convert ctrackinfo List V5.2.1 to V2.0
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfoCollection) As DV20.CTrackInfoCollection

            ' The 3.0 collection exists only as the argument of the nested call below and is never
            ' kept.
            Dim listV23 As bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection

            '' 5.2.1 -> 3.0 -> 2.3
            listV23 = bt.psa.v4.DataConvertV521.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(bt.psa.v4.DataConvertV521.UnityToUnity.V521toV30.UserAuth.CTrack.CreateCollection(sourceList))

            '' 2.3 -> 2.0 
            Dim list20 As DV20.CTrackInfoCollection = bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(listV23)
            Return list20
        End Function

        ''' <summary>
        ''' Converts the entire source list to 2.3 before anything else happens. It then hands that
        ''' list, destList and intStartIndex to the 2.3 to 2.0 MoveCollection. Because destList is
        ''' ByRef here, anything that stage assigns to it can reach the caller's variable.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV521.Device.UserAuth.CTrackInfoCollection, _
                                                ByRef destList As DV20.CTrackInfoCollection, _
                                                ByVal intStartIndex As Integer) As Integer

            Dim listV23 As bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
            listV23 = v4.DataConvertV521.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(v4.DataConvertV521.UnityToUnity.V521toV30.UserAuth.CTrack.CreateCollection(sourceList))

            Dim iRet As Integer = bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(listV23, destList, intStartIndex)

            ' The integer from the 2.3 to 2.0 stage is returned unchanged.
            Return iRet
        End Function
#End Region

#Region "Item"


        ''' <summary>
        ''' dest is ByVal, so if the last stage builds a new object, the caller's variable is not
        ''' updated and callers must use the return value. Both earlier stages get Nothing as their
        ''' target.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV521.Device.UserAuth.CTrackInfo, ByVal dest As v2.DataObject.Device.UserAuth.CTrackInfo) As v2.DataObject.Device.UserAuth.CTrackInfo

            Dim item23 As bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo
            ''5.2.1 -> 3.0 -> 2.3
            item23 = bt.psa.v4.DataConvertV521.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(bt.psa.v4.DataConvertV521.UnityToUnity.V521toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)
            '' 2.3 -> 2.0
            Dim item20 As DV20.CTrackInfo = bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(item23, dest)

            Return item20
        End Function

#End Region

#Region "parameters"

        ''' <summary>
        ''' CTrackSetting from v5.2.1 -> v2.0
        ''' </summary>
        Public Overloads Shared Function ConvertTrackSetting(ByVal source As bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As PV20.CTrackSetting) As PV20.CTrackSetting

            ' This is still Nothing when passed to the 3.0 to 2.3 stage, so that stage has no
            ' target and its return value carries the data forward.
            Dim item23 As PV23.CTrackSetting = Nothing

            '' 5.2.1 -> 3.0 
            Dim item30 As D30.Parameter.CTrackSetting = bt.psa.v4.DataConvertV521.UnityToUnity.V521toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)

            '' 3.0 -> 2.3
            item23 = bt.psa.v4.DataConvertV521.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(item30, item23)

            '' 2.3 -> 2.0 
            Dim item20 As PV20.CTrackSetting = bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(item23, dest)

            ' This method never assigns dest itself. It only passes dest to the last stage, so the
            ' returned object is the result to rely on.
            Return item20
        End Function

        ''' <summary>
        ''' ConvertTypeCounter from v5.2.1 to v2.0
        ''' </summary>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As PV20.CTypeCounter) As PV20.CTypeCounter
            Dim item23 As PV23.CTypeCounter = Nothing

            '' 5.2.1 -> 3.0 
            Dim item30 As D30.Parameter.CTypeCounter = bt.psa.v4.DataConvertV521.UnityToUnity.V521toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)

            '' 3.0 -> 2.3
            item23 = bt.psa.v4.DataConvertV521.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(item30, item23)

            '' 2.3 -> 2.0   
            Dim item20 As PV20.CTypeCounter = bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(item23, dest)

            ' As in ConvertTrackSetting, dest is not reassigned here. The CUser counterpart, by
            ' contrast, stores the last stage's result back into dest.
            Return item20
        End Function

        ''' <summary>
        ''' converts CSizeCounter from v5.2.1 to v2.0
        ''' </summary>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As PV20.CSizeCounter) As PV20.CSizeCounter
            ' Size counters go through the CTrack converters at every stage, not the CUser ones,
            ' even though the 5.2.1 and 2.0 types are the same as in CUser.ConvertSizeCounter.
            Dim item23 As PV23.CSizeCounter = Nothing

            ''5.2.1 -> 3.0 
            Dim item30 As D30.Parameter.CSizeCounter = bt.psa.v4.DataConvertV521.UnityToUnity.V521toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)

            '' 3.0 -> 2.3
            item23 = bt.psa.v4.DataConvertV521.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(item30, item23)

            '' 2.3 -> 2.0   
            Dim item20 As PV20.CSizeCounter = bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(item23, dest)

            Return item20
        End Function

#End Region

    End Class
End Namespace
