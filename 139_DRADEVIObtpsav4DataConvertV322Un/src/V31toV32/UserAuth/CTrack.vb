Namespace V31toV32.UserAuth
''' <summary>
''' Converts account-track data to V32, not V40, by forwarding to v3.DataConvertV32. Calls are fully
''' qualified because the class name matches the target.
''' </summary>
Public Class CTrack
#Region "function"

    ''' <summary>
    ''' [Method]Create collection
    ''' </summary>
    ''' <param name="sourceList">Collection data</param>
    ''' <returns>Collection</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection) As v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection
        ' The source collection is handed over whole. The result is exactly what the target
        ' converter returns.
        Dim destCollection As v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection = v3.DataConvertV32.UnityToUnity.V31toV32.UserAuth.CTrack.CreateCollection(sourceList)

        Return destCollection
    End Function

    ''' <summary>
    ''' [Method]Copy collection
    ''' </summary>
    ''' <param name="sourceList">source collection</param>
    ''' <param name="destList">destination collection</param>
    ''' <param name="intStartIndex">start index</param>
    ''' <returns>total number of copied data</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection( _
     ByVal sourceList As v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection, _
     ByRef destList As v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, _
     ByVal intStartIndex As Integer) As Integer

        ' destList is ByRef and intStartIndex passes through unchanged. The returned count comes
        ' straight from the V32 converter.
        Dim count As Integer = v3.DataConvertV32.UnityToUnity.V31toV32.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        Return count
    End Function

    ''' <summary>
    ''' [Method]Convert V31 item data to V32 item 
    ''' </summary>
    ''' <param name="source">source</param>
    ''' <param name="dest">dest</param>
    ''' <returns>Item</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem( _
     ByVal source As v3.DataObjectV31.Device.UserAuth.CTrackInfo, dest As v3.DataObjectV32.Device.UserAuth.CTrackInfo) As v3.DataObjectV32.Device.UserAuth.CTrackInfo

        ' dest is passed by value here. The caller's variable keeps its object even if the target
        ' converter replaces it, so use the return value.
        Dim item As v3.DataObjectV32.Device.UserAuth.CTrackInfo = v3.DataConvertV32.UnityToUnity.V31toV32.UserAuth.CTrack.ConvertItem(source, dest)

        Return item
    End Function

    ''' <summary>
    ''' [Method]Convert V31 item data to V32 item 
    ''' </summary>
    ''' <param name="source">TrackSetting</param>
    ''' <param name="dest">dest</param>
    ''' <returns>Item</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertTrackSetting( _
    ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting) As v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting

        ' dest is ByRef, so any object the V32 converter assigns also replaces the caller's
        ' variable.
        Dim trackSetting As v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting = v3.DataConvertV32.UnityToUnity.V31toV32.UserAuth.CTrack.ConvertTrackSetting(source, dest)

        Return trackSetting
    End Function

    ''' <summary>
    ''' [Method]Convert V31 item data to V32 item 
    ''' </summary>
    ''' <param name="source">TypeCounter</param>
    ''' <param name="dest">dest</param>
    ''' <returns>Item</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertTypeCounter( _
    ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter

        ' The same ByRef rule as in ConvertTrackSetting applies here.
        Dim typeCounter As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter = v3.DataConvertV32.UnityToUnity.V31toV32.UserAuth.CTrack.ConvertTypeCounter(source, dest)

        Return typeCounter
    End Function

    ''' <summary>
    ''' [Method]Convert V31 item data to V32 item 
    ''' </summary>
    ''' <param name="source">SizeCounter</param>
    ''' <param name="dest">dest</param>
    ''' <returns>Item</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertSizeCounter( _
    ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter

        ' The same ByRef rule as in ConvertTrackSetting applies here.
        Dim sizeCounter As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter = v3.DataConvertV32.UnityToUnity.V31toV32.UserAuth.CTrack.ConvertSizeCounter(source, dest)

        Return sizeCounter
    End Function


#End Region

End Class
End Namespace
