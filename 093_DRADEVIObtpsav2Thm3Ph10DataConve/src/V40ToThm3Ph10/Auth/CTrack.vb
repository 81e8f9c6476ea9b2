' Converts v40 user-authentication track entries into Thames3 track records, either into a new
' collection or into free slots of an existing one. CreateCollection converts each source entry
' flagged Registered, Appended or Modified into a new record. MoveCollection first gathers slots
' from a start index onward and then fills them in order from those same filtered entries. Both
' routes go through ConvertItem, which resets the record to its defaults and then copies the name,
' password and print limit. MoveCollection returns how many slots it filled.
Imports DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.Auth.Data
Imports DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.Auth.Data.Info
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v3.PsaV1Plus.Common

Namespace V40ToThm3Ph10.Auth
    Public Class CTrack
#Region "Create Colletion"
        ''' <summary>
        ''' Create Colletion
        ''' </summary>
        ''' <param name="objUnityTrackCollection">UnityTrack Collection</param>
        Public Shared Function CreateCollection(ByVal objUnityTrackCollection As Device.UserAuth.CTrackInfoCollection) As CTrackDataCollection
            Dim objTrackCollection As New CTrackDataCollection
            For Each objUnityTrack As Device.UserAuth.CTrackInfo In objUnityTrackCollection
                ' A new record is made for each source entry, even for those the flag check skips;
                ' only converted records are added.
                Dim objTrackInfo As New CTrackInfo
                Select Case objUnityTrack.EditFlag
                    Case Device.Common.CEnumDefine.EEditFlag.Registered, Device.Common.CEnumDefine.EEditFlag.Appended, Device.Common.CEnumDefine.EEditFlag.Modified
                        objTrackCollection.Add(ConvertItem(objUnityTrack, objTrackInfo))
                End Select
            Next
            Return objTrackCollection
        End Function
#End Region

#Region "Move Collection"
        ''' <summary>
        ''' Move Collection 
        ''' </summary>
        ''' <param name="objUnityTrackCollection">UnityTrack Collection</param>
        ''' <param name="objTigrisTrackCollection">TigrisTrack Collection</param>
        ''' <param name="intStartIndex">StartIndex</param>
        Public Shared Function MoveCollection(ByVal objUnityTrackCollection As Device.UserAuth.CTrackInfoCollection _
                                               , ByVal objTigrisTrackCollection As CTrackDataCollection _
                                               , ByVal intStartIndex As Integer) As Integer
            Dim intTigrisIndex As Integer = 0
            Dim intTigrisIndexArr() As Integer
            Dim intIndex As Integer = 0
            With objTigrisTrackCollection
                ' A start index at or past the end gathers no slots, so 0 is returned and nothing
                ' changes.
                If intStartIndex < .Count Then
                    For i As Integer = intStartIndex To .Count - 1
                        ' Only records flagged Appended or NotRegistered are taken as slots, in collection
                        ' order.
                        Select Case .Item(i).EditFlag
                            Case CEnumDefine.EDirtyFlag.Appended, CEnumDefine.EDirtyFlag.NotRegistered
                            Case Else
                                Continue For
                        End Select
                        ' Grows the slot map by one and keeps earlier entries, so its length
                        ' always equals intTigrisIndex.
                        ReDim Preserve intTigrisIndexArr(intTigrisIndex)
                        intTigrisIndexArr(intTigrisIndex) = i
                        intTigrisIndex += 1
                    Next
                    'data exists with edit status
                    If intTigrisIndex > 0 Then
                        ' Pairs the n-th convertible entry with the n-th slot, and stops once the
                        ' slots are used up.
                        For Each objUnityTrack As Device.UserAuth.CTrackInfo In objUnityTrackCollection
                            Select Case objUnityTrack.EditFlag
                                Case Device.Common.CEnumDefine.EEditFlag.Registered, Device.Common.CEnumDefine.EEditFlag.Appended, Device.Common.CEnumDefine.EEditFlag.Modified
                                    If intIndex >= intTigrisIndex Then Exit For
                                    ' Item is a property, so passing it to the ByRef parameter
                                    ' makes Visual Basic write the converted record back into that
                                    ' slot after the call.
                                    ConvertItem(objUnityTrack, .Item(intTigrisIndexArr(intIndex)))
                                    intIndex += 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' Example: slots are found at 4 and 9, but only one source entry qualifies; slot 4 is
            ' filled, slot 9 is left untouched, and 1 is returned.
            Return intIndex
        End Function
#End Region

#Region "Convert Item (V40 -> T3Ph10)"
        ''' <summary>
        ''' Convert Item (V40->T3Ph10) 
        ''' </summary>
        ''' <param name="objUnityTrack">UnityTrack</param>
        ''' <param name="objTigrisTrack">TigrisTrack</param>
        Public Shared Function ConvertItem(ByVal objUnityTrack As Device.UserAuth.CTrackInfo _
                                           , ByRef objTigrisTrack As CTrackInfo) As CTrackInfo
            With objTigrisTrack
                ' SetDefault runs before the flag check, so the flag tested below is whatever the
                ' record holds after the reset.
                .SetDefault()

                ' An empty (NotRegistered) slot becomes Appended; any other flag is kept.
                Select Case .EditFlag
                    Case CEnumDefine.EDirtyFlag.NotRegistered
                        .EditFlag = CEnumDefine.EDirtyFlag.Appended
                    Case CEnumDefine.EDirtyFlag.Appended
                        .EditFlag = CEnumDefine.EDirtyFlag.Appended
                End Select

                .TrackName = objUnityTrack.TrackSetting.TrackName
                .TrackPassword = objUnityTrack.TrackSetting.TrackPassword
                ' With the total-print limit off, the allowance is the text 0. For example,
                ' LimitOn False with Limit 500 gives 0, while LimitOn True with Limit 500 gives
                ' 500.
                If objUnityTrack.TrackSetting.TotalPrint.LimitOn Then
                    .MaxAllowance = objUnityTrack.TrackSetting.TotalPrint.Limit
                Else
                    .MaxAllowance = "0"
                End If
            End With
            ' Returns the same record it received, which CreateCollection then adds to its new
            ' collection.
            Return objTigrisTrack
        End Function
#End Region
    End Class
End Namespace
