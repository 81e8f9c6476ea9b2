Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V20toV30.UserAuth
    ''' <summary>
    ''' Converts usage tracking data from 2.0 to 3.0 by chaining 2.0→2.3 and 2.3→3.0. No field
    ''' mapping lives here.
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' Convert Ctrack object V20 from collection V20 to collection V30
        ''' </summary>
        ''' <param name="sourceList"> Object CTrack of collection V20</param>
        ''' <returns>Object CTrack of collection V30</returns>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection) _
                                As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

            ' The 2.0 collection becomes a 2.3 collection first, and that whole collection is then
            ' converted to 3.0.
            Return v4.DataConvertV70.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                      v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))

        End Function

        ''' <summary>
        ''' Move Collection CTrack Ver 20 to 30
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' Builds a full 2.3 collection from sourceList, then moves it into destList starting
            ' at intStartIndex. The returned Integer is the 2.3→3.0 step's value, passed through
            ' unchanged.
            Return v4.DataConvertV70.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection( _
                                     v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Convert CTrack V20 to CTrak V30
        ''' </summary>
        ''' <param name="source">Object of CTrack V20</param>
        ''' <param name="dest">Object of CTrack V30</param>
        ''' <returns>Object of CTrack V30</returns>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CTrackInfo, _
                                                    ByVal dest As v3.DataObjectV30.Device.UserAuth.CTrackInfo) _
                                                    As v3.DataObjectV30.Device.UserAuth.CTrackInfo

            ' dest is ByVal here, unlike the other methods, so a new object made by the callee
            ' never reaches the caller's variable. Use the returned object.
            Return v4.DataConvertV70.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem( _
                      v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), dest)

        End Function

        ''' <summary>
        ''' Convert CTrackSetting V20 to CTrackSetting V30
        ''' </summary>
        ''' <param name="source">CTrack Object of V20</param>
        ''' <param name="dest">CTrack Object of V30</param>
        ''' <returns>CTrack Object of V30</returns>
        Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
                            ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting _
                            ) As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting

            ' 2.0→2.3 takes Nothing as its destination. Only the caller's dest is given to the
            ' 2.3→3.0 step.
            Return v4.DataConvertV70.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
                       v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)

        End Function

        ''' <summary>
        ''' Convert CTypeCounter Object V20 to CTypeCounter Object V30
        ''' </summary>
        ''' <param name="source">CTypeCounter Object of V20</param>
        ''' <param name="dest">CTypeCounter Object of V30</param>
        ''' <returns>CTypeCounter Object of V30</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                            ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter _
                            ) As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

            ' Two steps, innermost first. The 2.3 counter is built fresh and then converted into
            ' dest.
            Return v4.DataConvertV70.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
                      v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)

        End Function

        ''' <summary>
        ''' Convert CSizeCounter Object V20 to CSizeCounter Object V30
        ''' </summary>
        ''' <param name="source">CSizeCounter Object of V20</param>
        ''' <param name="dest">CSizeCounter Object of V30</param>
        ''' <returns>CSizeCounter Object of V30</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                            ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter _
                            ) As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

            ' Same order as ConvertTypeCounter: 2.0→2.3 without a destination, then 2.3→3.0 into
            ' dest.
            Return v4.DataConvertV70.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
                     v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)

        End Function
    End Class
End Namespace
