Option Strict On
Imports v32Object = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports v40Object = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth

Namespace V32toV40.UserAuth
    ''' <summary>
    ''' Converts V3.2 track account data to the V4.0 types by passing every call to the class of the
    ''' same name in the DataConvertV40 library. This layer adds no checks and catches nothing, so
    ''' null input and library exceptions reach the caller unchanged.
    ''' </summary>
    Public Class CTrack
#Region "Public Function"
        ''' <summary>
        ''' Create Collection
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v32Object.CTrackInfoCollection) As v40Object.CTrackInfoCollection
            ' The partly qualified name resolves through the enclosing DRADEVIO.bt.psa.v4
            ' namespace to the library class. An unqualified CTrack.CreateCollection would bind to
            ' this method and call itself forever.
            Dim destList As v40Object.CTrackInfoCollection = DataConvertV40.UnityToUnity.V32toV40.UserAuth.CTrack.CreateCollection(sourceList)
            Return destList
        End Function

        ''' <summary>
        ''' Move Collection
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As v32Object.CTrackInfoCollection, ByRef destList As v40Object.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim intIndex As Integer = DataConvertV40.UnityToUnity.V32toV40.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
            Return intIndex
        End Function

        ''' <summary>
        ''' Convert Item
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v32Object.CTrackInfo, ByVal dest As v40Object.CTrackInfo) As v40Object.CTrackInfo
            ' dest is passed ByVal, so if the library swaps in a new object, the caller's variable
            ' still points to the old one. Use the returned object.
            Dim objTrackInfo As v40Object.CTrackInfo = DataConvertV40.UnityToUnity.V32toV40.UserAuth.CTrack.ConvertItem(source, dest)
            Return objTrackInfo
        End Function

        ''' <summary>
        ''' Convert Track Setting
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As v32Object.Parameter.CTrackSetting, ByRef dest As v40Object.Parameter.CTrackSetting) As v40Object.Parameter.CTrackSetting
            ' dest is ByRef here, unlike in ConvertItem. If the library also takes it ByRef, a
            ' replacement object reaches the caller's variable as well as the return value.
            Dim objTrackSetting As v40Object.Parameter.CTrackSetting = DataConvertV40.UnityToUnity.V32toV40.UserAuth.CTrack.ConvertTrackSetting(source, dest)
            Return objTrackSetting
        End Function

        ''' <summary>
        ''' ConvertTypeCounter
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As v32Object.Parameter.CTypeCounter, ByRef dest As v40Object.Parameter.CTypeCounter) As v40Object.Parameter.CTypeCounter
            ' The counter converters follow the same ByRef rule as ConvertTrackSetting.
            Dim objTypeCounter As v40Object.Parameter.CTypeCounter = DataConvertV40.UnityToUnity.V32toV40.UserAuth.CTrack.ConvertTypeCounter(source, dest)
            Return objTypeCounter
        End Function

        ''' <summary>
        ''' ConvertSizeCounter
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As v32Object.Parameter.CSizeCounter, ByRef dest As v40Object.Parameter.CSizeCounter) As v40Object.Parameter.CSizeCounter
            Dim objSizeCounter As v40Object.Parameter.CSizeCounter = DataConvertV40.UnityToUnity.V32toV40.UserAuth.CTrack.ConvertSizeCounter(source, dest)
            Return objSizeCounter
        End Function
#End Region
    End Class
End Namespace
