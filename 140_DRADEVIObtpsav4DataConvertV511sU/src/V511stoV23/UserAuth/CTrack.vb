' Converts track information (collections, single items, track settings, and type and size
' counters) from V511s to V23 through V30. Each method runs CDataConvertV511s first, with Nothing
' as destination where one exists. It then passes the V30 result, plus any destination or start
' index, to CDataV23toV30. Results and counts come back unchanged from that second hop.
Imports CDataConvertV511s = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V511stoV30
Imports CDataContextV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports CDataContextV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports CDataV23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23
Imports CDataContextV511s = DRADEVIO.bt.psa.v4.DataObjectV511s

Namespace V511stoV23.UserAuth

    Public Class CTrack

        ''' <summary>
        ''' Builds a fresh V23 collection: the V511s list becomes a V30 collection, which the second
        ''' hop turns into the returned V23 collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As CDataContextV511s.Device.UserAuth.CTrackInfoCollection) As CDataContextV23.Device.UserAuth.CTrackInfoCollection
            Dim V30_Source As CDataContextV30.Device.UserAuth.CTrackInfoCollection = CDataConvertV511s.UserAuth.CTrack.CreateCollection(sourceList)
            Dim V23_Dest As CDataContextV23.Device.UserAuth.CTrackInfoCollection = CDataV23toV30.UserAuth.CTrack.CreateCollection(V30_Source)
            Return V23_Dest
        End Function

        ''' <summary>
        ''' Writes into an existing destList rather than creating a new one, and intStartIndex
        ''' defaults to 0. The whole source list goes through the V30 CreateCollection step before
        ''' the move. destList and intStartIndex are forwarded untouched, and the integer returned
        ''' is the second hop's result as is.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As CDataContextV511s.Device.UserAuth.CTrackInfoCollection, ByRef destList As CDataContextV23.Device.UserAuth.CTrackInfoCollection, Optional ByVal intStartIndex As Integer = 0) As Integer
            'データコピー  
            Dim V30_Source As CDataContextV30.Device.UserAuth.CTrackInfoCollection = CDataConvertV511s.UserAuth.CTrack.CreateCollection(sourceList)
            Dim intReturn As Integer = CDataV23toV30.UserAuth.CTrack.MoveCollection(V30_Source, destList, intStartIndex)

            '変換したコレクションの内容を返す
            Return intReturn

        End Function

        ''' <summary>
        ''' dest is ByVal here, so even if the second hop replaces its destination, the caller's
        ''' variable keeps its old reference. The returned object is the one to use.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As CDataContextV511s.Device.UserAuth.CTrackInfo _
                                            , ByVal dest As CDataContextV23.Device.UserAuth.CTrackInfo) As CDataContextV23.Device.UserAuth.CTrackInfo
            Dim V30_Source As CDataContextV30.Device.UserAuth.CTrackInfo = CDataConvertV511s.UserAuth.CTrack.ConvertItem(source, Nothing)
            Dim V23_Dest As CDataContextV23.Device.UserAuth.CTrackInfo = CDataV23toV30.UserAuth.CTrack.ConvertItem(V30_Source, dest)
            Return V23_Dest
        End Function

        ''' <summary>
        ''' dest is ByRef and passed straight through with no Nothing check. The same holds for the
        ''' two counter methods below.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As CDataContextV511s.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As CDataContextV23.Device.UserAuth.Parameter.CTrackSetting) As CDataContextV23.Device.UserAuth.Parameter.CTrackSetting
            Dim V30_Source As CDataContextV30.Device.UserAuth.Parameter.CTrackSetting = CDataConvertV511s.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
            Dim V23_Dest As CDataContextV23.Device.UserAuth.Parameter.CTrackSetting = CDataV23toV30.UserAuth.CTrack.ConvertTrackSetting(V30_Source, dest)
            Return V23_Dest
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As CDataContextV511s.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CDataContextV23.Device.UserAuth.Parameter.CTypeCounter) As CDataContextV23.Device.UserAuth.Parameter.CTypeCounter
            Dim V30_Source As CDataContextV30.Device.UserAuth.Parameter.CTypeCounter = CDataConvertV511s.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
            Dim V23_Dest As CDataContextV23.Device.UserAuth.Parameter.CTypeCounter = CDataV23toV30.UserAuth.CTrack.ConvertTypeCounter(V30_Source, dest)
            Return V23_Dest
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As CDataContextV511s.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CDataContextV23.Device.UserAuth.Parameter.CSizeCounter) As CDataContextV23.Device.UserAuth.Parameter.CSizeCounter
            Dim V30_Source As CDataContextV30.Device.UserAuth.Parameter.CSizeCounter = CDataConvertV511s.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
            Dim V23_Dest As CDataContextV23.Device.UserAuth.Parameter.CSizeCounter = CDataV23toV30.UserAuth.CTrack.ConvertSizeCounter(V30_Source, dest)
            Return V23_Dest
        End Function

    End Class

End Namespace
