' Provides a typed, ordered list of CTrackInfo items on top of CollectionBase. It adds deep copy,
' position-by-position comparison, lookups by track number and name, and summary checks over the
' items' edit flags. The ICopyPastable members expose the list for copy and paste: Clone returns a
' deep copy and DataCount returns the item count.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization
Imports System.Runtime.Serialization

Namespace UserAuth
    ''' <summary>
    ''' CTrackInfo class collection
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device.UserAuth")> _
    Public Class CTrackInfoCollection
        Inherits System.Collections.CollectionBase
        Implements v2.DataObject.ICopyPastable

        ''' <summary>
        ''' Casts the stored object back to CTrackInfo. CollectionBase throws
        ''' ArgumentOutOfRangeException for an index outside 0 to Count - 1.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CTrackInfo
            Get
                Return CType(List.Item(index), CTrackInfo)
            End Get
            Set(ByVal Value As CTrackInfo)
                List.Item(index) = Value
            End Set
        End Property

#Region "Collection Method"
        ''' <summary>
        ''' Returns the zero-based position where the item was stored. Duplicates are accepted,
        ''' while CollectionBase rejects Nothing with ArgumentNullException.
        ''' </summary>
        Public Function Add(ByVal value As CTrackInfo) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CTrackInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CTrackInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CTrackInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CTrackInfo) As Boolean
            ' If value is not of type CTrackInfo, this will return false.
            Return (List.Contains(value))
        End Function

#End Region

        ''' <summary>
        ''' Copy all data in the collection
        ''' </summary>
        Public Function Copy() As CTrackInfoCollection
            ' Each item is copied through CTrackInfo.Copy, so the new collection shares no items
            ' with this one.
            Dim objClone As New CTrackInfoCollection
            Dim i As Integer
            For i = 0 To Me.Count - 1
                objClone.Add(Me.Item(i).Copy())
            Next
            Return objClone
        End Function

        ''' <summary>
        ''' Compare values
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTrackInfoCollection) As Boolean
            ' Items are compared position by position with CTrackInfo.Equals, which ignores
            ' EditFlag. The same tracks in a different order are therefore unequal.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            Dim i As Integer
            For i = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next
            Return True
        End Function

#Region "Extension Method"
        ''' <summary>
        ''' Track ID に該当するCTrackInfoを返す
        ''' </summary>
        ''' <remarks>見つからなかった場合、Nothingを返す</remarks>
        Public ReadOnly Property ItemByTrackID(ByVal TrackID As Integer) As CTrackInfo
            Get
                ' TrackID is stored as text and parsed for each item. Items whose text is not an
                ' integer are skipped, and the first match is returned, so "007" matches 7.
                Dim i As Integer
                For i = 0 To Me.Count - 1
                    Dim parsedID As Integer
                    If Integer.TryParse(Me.Item(i).TrackSetting.TrackID, parsedID) AndAlso parsedID = TrackID Then
                        Return Me.Item(i)
                    End If
                Next
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' Track Name に該当するCTrackInfoを返す
        ''' </summary>
        ''' <remarks>見つからなかった場合、Nothingを返す</remarks>
        Public ReadOnly Property ItemByTrackName(ByVal TrackName As String) As CTrackInfo
            Get
                ' Nothing or an empty name returns Nothing at once, so unnamed tracks are never
                ' matched. The name comparison is ordinal and case-sensitive, and the first match
                ' is returned.
                If TrackName Is Nothing OrElse "".Equals(TrackName) Then Return Nothing
                Dim i As Integer
                For i = 0 To Me.Count - 1
                    If TrackName.Equals(Me.Item(i).TrackSetting.TrackName) Then
                        Return Me.Item(i)
                    End If
                Next
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' 登録済数を返す
        ''' </summary>
        Public Function GetEntryCount() As Integer
            ' Counts only the Registered state, so Appended, Modified and Deleted items are left
            ' out, unlike CTrackInfo.IsEntry.
            Dim intEntryCount As Integer = 0
            Dim i As Integer
            For i = 0 To Count - 1
                If Me.Item(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered Then
                    intEntryCount += 1
                End If
            Next
            Return intEntryCount
        End Function
#End Region

        ''' <summary>
        ''' エラーデータが一つでも含まれているか
        ''' </summary>
        Public Function IsError() As Boolean
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Stops at the first item in OnError or OnErrorDuplicate. An empty collection
                ' returns False.
                If Me.Item(i).IsError Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' 編集が行われたデータを含む場合、True
        ''' </summary>
        Public Function IsEdited() As Boolean
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Stops at the first Appended, Modified or Deleted item. An empty collection
                ' returns False.
                If Me.Item(i).IsEdited() Then Return True
            Next
            Return False
        End Function

        Public Function VersionKey() As String Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.VersionKey
            Return "DataObjectV401"
        End Function

        Public Function Clone() As Object Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.Clone
            Return Copy()
        End Function

        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.GetObjectData
            ' Only records the type to create; no item data is added to info.
            info.SetType(GetType(CTrackInfoCollection))
        End Sub

        Public Function DataCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.DataCount
            Return Me.Count
        End Function

    End Class
End Namespace
