Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter


Namespace V20toV40.UserAuth

''' <summary>
''' Bridges V2.0 usage tracking data to V4.0 by chaining the one-step converters V2.0 to V2.3, V2.3
''' to V3.0 and V3.0 to V4.0. It adds no conversion rules of its own, so a change in any single step
''' shows up here too.
''' </summary>
Public Class CTrack
    ''' <summary>
    ''' Convert for create object data
    ''' </summary>
    ''' <param name="sourceList">source object list</param>
    ''' <remarks>Convert from object type V2.0 to V4.0</remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection
        Dim objV3TrackInfoCollection As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection      'Object as V3 object type
        Dim objV4TrackInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection      'Object as V4 object type

        ' The inner call runs first and turns the V2.0 list into V2.3. Its result is the only
        ' input of the V2.3 to V3.0 step, so the order cannot be swapped.
        objV3TrackInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
        'Convert for create object data
        objV4TrackInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV40.UserAuth.CTrack.CreateCollection(objV3TrackInfoCollection)

        Return objV4TrackInfoCollection

    End Function
    ''' <summary>
    ''' Convert for moving or inserting data into another object
    ''' </summary>
    ''' <param name="sourceList">source object list</param>
    ''' <param name="destList">destination object list</param>
    ''' <param name="intStartIndex">insert index</param>
    ''' <remarks>Convert from object type V2.0 to V4.0</remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        ' The V3.0 collection built below holds the converted data until it is inserted into
        ' destList.
        Dim intInsertCout As Integer                                                                     'Count of Collection data
        Dim objV3TrackInfoCollection As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection     'Object as V3 object type

        'Convert for moving or inserting data into another object
        objV3TrackInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                                                                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
        ' Only this last step touches destList. The V3.0 collection above is built from sourceList
        ' alone. The count returned to the caller is whatever this step reports for the insert at
        ' intStartIndex.
        intInsertCout = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV40.UserAuth.CTrack.MoveCollection(objV3TrackInfoCollection, destList, intStartIndex)

        Return intInsertCout

    End Function
    ''' <summary>
    ''' Convert for clone object data
    ''' </summary>
    ''' <param name="source">source object</param>
    ''' <param name="dest">destination object </param>
    ''' <remarks>Convert from object type V2.0 to V4.0</remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo
        ' dest is ByVal here, unlike in the other converters. The caller's variable is never
        ' reassigned, so the caller must take the result from the return value.
        Dim objV3TrackInfo As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo                         'Object as V3 object type

        'Convert for clone object data
        objV3TrackInfo = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem( _
                                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)
        ' The intermediate steps get Nothing as their destination. Only the V3.0 to V4.0 step
        ' receives dest, so dest never holds a V2.3 or V3.0 object.
        Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertItem(objV3TrackInfo, dest)

    End Function

    ''' <summary>
    ''' Convert for TrackSetting
    ''' </summary>
    ''' <param name="objSourceTrackSetting">source object</param>
    ''' <param name="objNewTrackSetting">destination object </param>
    ''' <remarks>Convert from object type V2.0 to V4.0</remarks>
    Public Shared Function ConvertTrackSetting(ByVal objSourceTrackSetting As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef objNewTrackSetting As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting
        ' The V3.0 setting exists only to pass data from the V2.3 to V3.0 step into the V3.0 to
        ' V4.0 step.
        Dim objV3TrackSetting As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting

        'Convert for object
        objV3TrackSetting = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
                                            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(objSourceTrackSetting, Nothing), Nothing)
        ' Same three-step chain as ConvertItem. Only the final step sees objNewTrackSetting,
        ' because the earlier steps are given Nothing.
        Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertTrackSetting(objV3TrackSetting, objNewTrackSetting)

    End Function
    ''' <summary>
    ''' Convert for TypeCounter
    ''' </summary>
    ''' <param name="objSourceTypeCounter">source object</param>
    ''' <param name="objNewTypeCounter">destination object </param>
    ''' <remarks>Convert from object type V2.0 to V4.0</remarks>
    Public Shared Function ConvertTypeCounter(ByVal objSourceTypeCounter As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef objNewTypeCounter As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter

        Dim objV3TypeCounter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter           'Object as V3 object type

        'Convert for object
        objV3TypeCounter = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
                                        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(objSourceTypeCounter, Nothing), Nothing)
        ' The V2.0 counter passes through V2.3 and V3.0 before this call. The earlier steps never
        ' see objNewTypeCounter.
        Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertTypeCounter(objV3TypeCounter, objNewTypeCounter)

    End Function
    ''' <summary>
    ''' Convert for SizeCounter
    ''' </summary>
    ''' <param name="objSourceSizeCounter">source object</param>
    ''' <param name="objNewSizeCounter">destination object </param>
    ''' <remarks>Convert from object type V2.0 to V4.0</remarks>
    Public Shared Function ConvertSizeCounter(ByVal objSourceSizeCounter As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef objNewSizeCounter As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter

        Dim objV3SizeCounter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter           'Object as V3 object type

        'Convert for object
        objV3SizeCounter = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
                                        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(objSourceSizeCounter, Nothing), Nothing)
        ' The V2.0 counter passes through V2.3 and V3.0 before this call. The earlier steps never
        ' see objNewSizeCounter.
        Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertSizeCounter(objV3SizeCounter, objNewSizeCounter)

    End Function
End Class
End Namespace
