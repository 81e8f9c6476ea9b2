' Converts v2 CTrackInfo items, their collections, track settings, and type and size counters to
' V74 by chaining three converters: V20 to V23, V23 to V30, then V30 to V74. Each method runs the
' innermost converter on the v2 input and feeds its result outward, so the data always passes
' through the V23 and V30 forms. Intermediate stages get Nothing as their destination, typed with
' CType so it matches that stage's parameter. Only the caller's dest reaches the last stage.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v3

Namespace V20toV74.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' Convert CTrackInfoCollection ( V2, V3 --> V4 )
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>07/01/2007</remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) As psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection


            ' The V23 and V30 collections are built only as inputs to the next step. Only the V74
            ' collection built from the V30 one is returned.
            Return psa.v4.DataConvertV74.UnityToUnity.V30toV74.UserAuth.CTrack.CreateCollection( _
                   psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                   psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)))

        End Function

        ''' <summary>
        ''' Convert CTrackInfoCollection list ( V2, V3 --> V4 )
        ''' </summary>
        ''' <returns>Index last line</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' Only the last stage moves items. The first two stages build complete intermediate
            ' collections from sourceList, and the V30 one is then moved into destList starting at
            ' intStartIndex. The integer result is whatever the V74 MoveCollection returns, which
            ' the summary describes as the index of the last line.
            Return psa.v4.DataConvertV74.UnityToUnity.V30toV74.UserAuth.CTrack.MoveCollection( _
                   psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                   psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), _
                   destList, intStartIndex)
        End Function


        ''' <summary>
        ''' Chuyển đổi CTrackInfo
        ''' </summary>
        ''' <returns>CTrackInfo</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As psa.v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As psa.v4.DataObjectV74.Device.UserAuth.CTrackInfo) As v4.DataObjectV74.Device.UserAuth.CTrackInfo

            ' Unlike the sibling converters, dest is taken ByVal here. If the V74 stage replaces
            ' it, the caller's variable does not change, so rely on the returned object.
            Return psa.v4.DataConvertV74.UnityToUnity.V30toV74.UserAuth.CTrack.ConvertItem( _
                   psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem( _
                   psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, CType(Nothing, psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo)), CType(Nothing, psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo)), dest)
        End Function

        ''' <summary>
        ''' Copy a trackSetting
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns>new add item</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTrackSetting) As psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTrackSetting

            ' This is the same three-stage chain for a track setting. dest is ByRef and is passed
            ' straight to the final stage.
            Return psa.v4.DataConvertV74.UnityToUnity.V30toV74.UserAuth.CTrack.ConvertTrackSetting( _
                   psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
                   psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, CType(Nothing, psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting)), CType(Nothing, psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting)), dest)

        End Function

        ''' <summary>
        ''' Copy a TypeCounter
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns>new add item</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter) As psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter


            ' Counters go through the CTrack converter of each stage. CUser has counter converters
            ' with the same signatures routed through its own classes, so calling through the
            ' other class runs a different chain.
            Return psa.v4.DataConvertV74.UnityToUnity.V30toV74.UserAuth.CTrack.ConvertTypeCounter( _
                   psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
                   psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, CType(Nothing, psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter)), CType(Nothing, psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter)), dest)


        End Function

        ''' <summary>
        ''' Copy a SizeCounter
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns>new add item</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter) As psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter


            ' Size counters follow the same chain. Intermediate destinations are Nothing, so each
            ' stage's output is the only thing carried forward.
            Return psa.v4.DataConvertV74.UnityToUnity.V30toV74.UserAuth.CTrack.ConvertSizeCounter( _
                   psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
                   psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, CType(Nothing, psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter)), CType(Nothing, psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter)), dest)

        End Function

    End Class
End Namespace
