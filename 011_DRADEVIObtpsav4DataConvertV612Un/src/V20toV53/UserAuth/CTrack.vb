' Converts login tracking data (track collections, single track entries, track settings, and
' per-type and size counters) from the V2.0 model to V5.3. Every method pipes its input through
' the V2.0→V2.3, V2.3→V3.0 and V3.0→V5.3 stage converters, innermost first, so each stage sees
' only the previous stage's output. Nothing is shared between calls. The intermediate V2.3 and
' V3.0 objects are dropped once the V5.3 result is returned.
Option Strict On

Imports System.Runtime.InteropServices.Marshal
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity

Namespace V20toV53.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' ログイン追跡データの変換を行う
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection

            ' Whole collections are converted stage by stage, so the full V2.0 list becomes
            ' complete V2.3 and V3.0 collections before the V5.3 one is built.
            Return (V30toV53.UserAuth.CTrack.CreateCollection(V23toV30.UserAuth.CTrack.CreateCollection(V20toV23.UserAuth.CTrack.CreateCollection(sourceList))))

        End Function

        ''' <summary>
        ''' ログイン追跡データの変換を行う
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' Only the first two stages build collections here. The resulting V3.0 list is then
            ' handed to the final stage's MoveCollection, which, unlike CreateCollection, is given
            ' the caller's destList and a start index.
            Dim oPreList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = V23toV30.UserAuth.CTrack.CreateCollection(V20toV23.UserAuth.CTrack.CreateCollection(sourceList))

            ' The Integer result comes straight from the V3.0→V5.3 MoveCollection and is returned
            ' unchanged.
            Return (V30toV53.UserAuth.CTrack.MoveCollection(oPreList, destList, intStartIndex))

        End Function

        ''' <summary>
        ''' ログイン追跡情報の変換を行う
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo

            ' Nothing is passed as the destination for both intermediate stages, and only the
            ' final stage gets the caller's dest. Because dest is ByVal here, the caller must use
            ' the return value to see any object the final stage produces in place of dest.
            Return (V30toV53.UserAuth.CTrack.ConvertItem(V23toV30.UserAuth.CTrack.ConvertItem(V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest))

        End Function

        ''' <summary>
        ''' ログイン追跡情報の変換を行う
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting

            Dim oPreSource As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting = source
            ' These intermediate destinations are left as Nothing; the chain uses the stage return
            ' values, not these variables.
            Dim oPreSourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
            Dim oPreDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            Dim oDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing

            ' The V2.3 result is passed inline to the V3.0 stage, and oPreDest holds the V3.0
            ' object for the last step.
            oPreDest = V23toV30.UserAuth.CTrack.ConvertTrackSetting(V20toV23.UserAuth.CTrack.ConvertTrackSetting(oPreSource, oPreSourceV23), oDest)

            ' The final stage gets the caller's ByRef dest, and its return value is what this
            ' method returns.
            Return (V30toV53.UserAuth.CTrack.ConvertTrackSetting(oPreDest, dest))

        End Function

        ''' <summary>
        ''' タイプ別カウンタ情報の変換を行う
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

            Dim oPreSource As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter = source
            Dim oPreSourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim oPreDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Dim oDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

            ' This is the same three-stage chain as ConvertTrackSetting, applied to per-type
            ' counters.
            oPreDest = V23toV30.UserAuth.CTrack.ConvertTypeCounter(V20toV23.UserAuth.CTrack.ConvertTypeCounter(oPreSource, oPreSourceV23), oDest)

            Return (V30toV53.UserAuth.CTrack.ConvertTypeCounter(oPreDest, dest))

        End Function

        ''' <summary>
        ''' カウンタ情報の変換を行う
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

            Dim oPreSource As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter = source
            Dim oPreSourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim oPreDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Dim oDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

            ' This is the same chain for size counters; the V2.3 and V3.0 objects exist only for
            ' this call.
            oPreDest = V23toV30.UserAuth.CTrack.ConvertSizeCounter(V20toV23.UserAuth.CTrack.ConvertSizeCounter(oPreSource, oPreSourceV23), oDest)

            Return (V30toV53.UserAuth.CTrack.ConvertSizeCounter(oPreDest, dest))

        End Function

    End Class
End Namespace
