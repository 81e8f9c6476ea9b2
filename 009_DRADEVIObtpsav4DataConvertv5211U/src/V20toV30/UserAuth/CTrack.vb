Namespace V20toV30.UserAuth
    ''' <summary>
    ''' Bảng thông tin theo dõi (Ver2)
    ''' </summary>
    ''' <remarks>Bảng thông tin theo dõi (Ver2)</remarks>
    ''' <history>
    '''     [Creat]      26/08/2008 Created
    ''' </history>
    Public Class CTrack

#Region "U2U"

        ''' <summary>
        ''' Tạo mới một Collection
        ''' </summary>
        ''' <param name="sourceList">Collection nguồn</param>
        ''' <returns>Collection đích</returns>
        ''' <remarks>U2U</remarks>
        ''' <history> 
        ''' 	[Creat] 26/08/2008 Created
        ''' </history>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection) As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            ' Step one of two, V20 to V23. The V30 converter accepts only V23 types, so the source
            ' must pass through this intermediate form first.
            Dim tempSource As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)
            ' The second step uses the V23toV30 converter under V4.DataConvertv5211, not the one
            ' in v3.DataConvertV30 that the V20toV50 classes call.
            Return V4.DataConvertv5211.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(tempSource)
        End Function

        ''' <summary>
        ''' Move data from source collection to destination collection
        ''' </summary>
        ''' <param name="sourceList">Collection nguồn</param>
        ''' <param name="destList">Collection đích</param>
        ''' <param name="intStartIndex">Start index</param>
        ''' <remarks>U2U</remarks>
        ''' <history>     
        ''' 	[Creat] 26/08/2008 Created
        ''' </history>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' The V20 list is copied into a new V23 collection, not moved. Only the second step
            ' writes into destList, starting at intStartIndex.
            Dim tempSource As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)
            ' destList is passed on by reference. The Integer result is whatever V23toV30
            ' MoveCollection returns, unchanged.
            Return V4.DataConvertv5211.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(tempSource, destList, intStartIndex)
        End Function
        ''' <summary>
        ''' Chuyển đổi từ một item sang item khác
        ''' </summary>
        ''' <param name="source">Item nguồn</param>
        ''' <param name="dest">Item đích</param>
        ''' <remarks>U2U</remarks>
        ''' <history> 
        ''' 	[Creat] 26/08/2008 Created
        ''' </history>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CTrackInfo, _
                                            ByVal dest As v3.DataObjectV30.Device.UserAuth.CTrackInfo) As v3.DataObjectV30.Device.UserAuth.CTrackInfo
            ' Passing Nothing as the destination makes the first step build its own V23 item, so
            ' the caller's dest is touched only by the last step.
            Dim tempSource As v2.DataObjectV23.Device.UserAuth.CTrackInfo = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing)

            ' dest is ByVal here, so if the last step hands back a new object, the caller gets it
            ' only through the return value.
            Return V4.DataConvertv5211.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(tempSource, dest)

        End Function

        ''' <summary>
        ''' Chuyển đổi một danh sách
        ''' </summary>
        ''' <param name="source">Danh sách nguồn</param>
        ''' <param name="dest">Danh sách đích</param>
        ''' <remarks>U2U</remarks>
        ''' <history>  
        ''' 	[Creat] 26/08/2008 Created
        ''' </history>
        Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
                                        ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            ' This uses the same two-step chain as ConvertItem. The intermediate V23 setting is
            ' created fresh and dropped after the call.
            Dim tempSource As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)

            Return V4.DataConvertv5211.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(tempSource, dest)
        End Function

        ''' <summary>
        ''' Chuyển đổi một danh sách
        ''' </summary>
        ''' <param name="source">Danh sách nguồn</param>
        ''' <param name="dest">Danh sách đích</param>
        ''' <remarks>U2U</remarks>
        ''' <history>  
        ''' 	[Creat] 26/08/2008 Created
        ''' </history> 
        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                                 ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            ' Counter conversions keep the same order: V20 to V23 first, then V23 to V30 into
            ' dest.
            Dim tempSource As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)

            Return V4.DataConvertv5211.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(tempSource, dest)
        End Function
        ''' <summary>
        ''' Chuyển đổi một danh sách
        ''' </summary>
        ''' <param name="source">Danh sách nguồn</param>
        ''' <param name="dest">Danh sách đích</param>
        ''' <remarks>U2U</remarks>
        ''' <history>  
        ''' 	[Creat] 26/08/2008 Created
        ''' </history> 
        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                                    ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Dim tempSource As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)

            Return V4.DataConvertv5211.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(tempSource, dest)
        End Function
#End Region

    End Class

End Namespace
