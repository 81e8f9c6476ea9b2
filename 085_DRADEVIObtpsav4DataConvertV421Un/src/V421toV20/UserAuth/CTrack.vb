' Converts version 4.21 track authentication data into version 2.0 by running it through three
' converters in turn: 4.21 to 3.0, 3.0 to 2.3, then 2.3 to 2.0. That data is item lists, single
' items, track settings, type counters and size counters. Every method is shared and keeps no
' state. Each one builds its own intermediate 3.0 and 2.3 objects and hands the caller only the
' result of the last step. A caller-supplied destination object or list goes only to that last
' step, so the intermediate conversions never write into it.
Imports System.Collections.Generic

Namespace V421toV20.UserAuth
    ''' <summary>
    ''' Track authentication information list class.(Version 4.21 convert to version 2.0)
    ''' </summary>
    Public Class CTrack
        ''' <summary>
        ''' Returns a new 2.0 collection and never fills a caller-supplied list. The whole source
        ''' list becomes a 3.0 collection, then a 2.3 collection, and that 2.3 collection is the
        ''' input to the final step.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV421.Device.UserAuth.CTrackInfoCollection) _
      As v2.DataObject.Device.UserAuth.CTrackInfoCollection
            ' The inner call (4.21 to 3.0) runs first, and its result feeds the 3.0-to-2.3
            ' conversion. Both intermediate collections exist only for the length of this call.
            Dim V23 As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = v4.DataConvertV421.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(v4.DataConvertV421.UnityToUnity.V421toV30.UserAuth.CTrack.CreateCollection(sourceList))
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(V23)
        End Function

        ''' <summary>
        ''' Unlike CreateCollection, the final step receives the caller's destList together with
        ''' intStartIndex. The Integer returned is whatever the 2.3-to-2.0 MoveCollection returns.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV421.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' The whole sourceList is converted into a fresh 2.3 collection before the final step
            ' runs. intStartIndex is not used until that step.
            Dim V23 As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = v4.DataConvertV421.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(v4.DataConvertV421.UnityToUnity.V421toV30.UserAuth.CTrack.CreateCollection(sourceList))
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(V23, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Both intermediate conversions get Nothing as their destination, and only the final step
        ''' gets the caller's dest. Here dest is ByVal, so unlike the ByRef parameter converters
        ''' below, this method cannot reassign the caller's variable.
        ''' </summary>
        Public Overloads Shared Function ConvertItem( _
            ByVal source As v4.DataObjectV421.Device.UserAuth.CTrackInfo, _
            ByVal dest As v2.DataObject.Device.UserAuth.CTrackInfo) As v2.DataObject.Device.UserAuth.CTrackInfo
            Dim V23 As v2.DataObjectV23.Device.UserAuth.CTrackInfo = v4.DataConvertV421.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(v4.DataConvertV421.UnityToUnity.V421toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(V23, dest)
        End Function

        ''' <summary>
        ''' tmpDtmp and tmpDTmp2 are local destinations that start as Nothing, so the 3.0 and 2.3
        ''' results are never written into the caller's object. dest is passed only to the
        ''' 2.3-to-2.0 step.
        ''' </summary>
        Public Overloads Shared Function ConvertTrackSetting( _
          ByVal source As v4.DataObjectV421.Device.UserAuth.Parameter.CTrackSetting, _
          ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting

            Dim tmpSource As v4.DataObjectV421.Device.UserAuth.Parameter.CTrackSetting = source
            Dim tmpDtmp As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
            Dim tmpSource2 As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = v4.DataConvertV421.UnityToUnity.V421toV30.UserAuth.CTrack.ConvertTrackSetting(tmpSource, tmpDtmp)

            Dim tmpDTmp2 As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
            Dim V23 As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = _
                        v4.DataConvertV421.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(tmpSource2, tmpDTmp2)

            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(V23, dest)
        End Function

        ''' <summary>
        ''' Type counters go through the same three converters in the same order as
        ''' ConvertTrackSetting, using the CTrack converter for each step.
        ''' </summary>
        Public Overloads Shared Function ConvertTypeCounter( _
        ByVal source As v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter, _
        ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) _
        As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

            Dim tmpSource As v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter = source
            Dim tmpDtmp As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim tmpSource2 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = v4.DataConvertV421.UnityToUnity.V421toV30.UserAuth.CTrack.ConvertTypeCounter(tmpSource, tmpDtmp)

            Dim tmpDTmp2 As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim V23 As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = _
                        v4.DataConvertV421.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(tmpSource2, tmpDTmp2)

            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(V23, dest)
        End Function

        ''' <summary>
        ''' Size counters take the same path through 3.0 and 2.3 with local destinations that start
        ''' as Nothing. The value returned is the final step's result.
        ''' </summary>
        Public Overloads Shared Function ConvertSizeCounter( _
                ByVal source As v4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounter, _
                ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) _
                As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

            Dim tmpSource As v4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounter = source
            Dim tmpDtmp As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim tmpSource2 As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = v4.DataConvertV421.UnityToUnity.V421toV30.UserAuth.CTrack.ConvertSizeCounter(tmpSource, tmpDtmp)

            Dim tmpDTmp2 As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim V23 As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = _
                        v4.DataConvertV421.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(tmpSource2, tmpDTmp2)

            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(V23, dest)
        End Function


    End Class
End Namespace
