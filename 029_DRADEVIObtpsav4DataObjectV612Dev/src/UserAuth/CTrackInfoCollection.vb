' Typed list of CTrackInfo records with lookups by track ID and by name, aggregate edit-state
' queries, and a deep copy exposed through ICopyPastable. Copy, Equals and the state queries each
' walk the items in index order and delegate to the per-item methods of CTrackInfo. Their rules
' therefore carry over to the collection; for example, Equals ignores EditFlag.
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace UserAuth
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV612.Device.UserAuth")> _
Public Class CTrackInfoCollection : Inherits System.Collections.CollectionBase : Implements ICopyPastable

    Default Public Property Item(ByVal index As Integer) As CTrackInfo
        Get
            Return CType(List(index), CTrackInfo)
        End Get
        Set(ByVal value As CTrackInfo)
            List(index) = value
        End Set
    End Property

    Public Function Add(ByVal value As CTrackInfo) As Integer
        Return MyBase.List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As CTrackInfo) As Integer
        Return MyBase.List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CTrackInfo)
        MyBase.List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CTrackInfo)
        MyBase.List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CTrackInfo) As Boolean
        Return MyBase.List.Contains(value)
    End Function

    Public Function Copy() As CTrackInfoCollection
        Dim retVal As New CTrackInfoCollection()

        For i As Integer = 0 To Me.Count - 1
            retVal.Add(Me(i).Copy())
        Next
        Return retVal
    End Function

    ''' <summary>
    ''' Compares items pairwise by index using CTrackInfo's typed Equals. Nothing gives False,
    ''' differing counts give False, and two empty collections are equal.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CTrackInfoCollection) As Boolean

        If objInfo Is Nothing Then
            Return False
        End If

        If objInfo.Count <> Me.Count Then
            Return False
        End If

        For i As Integer = 0 To Me.Count - 1
            If Not objInfo(i).Equals(Me(i)) Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' TrackIDを検索キーとしてトラック情報を取得する
    ''' </summary>
    ''' <param name="TrackID">トラックID</param>
    ''' <remarks></remarks>
    Public ReadOnly Property ItemByTrackID(ByVal TrackID As Integer) As CTrackInfo
        Get
            ' TrackID is text, so each item's ID is parsed first, and items whose ID is not an
            ' integer are skipped. Parsing accepts forms such as "007" or " 7", both of which
            ' match 7. The first match wins, and no match gives Nothing.
            For i As Integer = 0 To Me.Count - 1
                Dim parsedID As Integer
                If Integer.TryParse(Me(i).TrackSetting.TrackID, parsedID) Then
                    If parsedID = TrackID Then
                        Return Me(i)
                    End If
                End If
            Next
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' TrackNameを検索キーとしてトラック情報を取得する
    ''' </summary>
    ''' <param name="TrackName">トラック名</param>
    ''' <remarks></remarks>
    Public ReadOnly Property ItemByTrackName(ByVal TrackName As String) As CTrackInfo
        Get
            ' A Nothing or empty name returns Nothing at once, so an item with an empty TrackName
            ' can never be found this way. Matching is an ordinal, case-sensitive comparison that
            ' returns the first hit.
            If TrackName Is Nothing OrElse TrackName.Equals("") Then
                Return Nothing
            End If

            For i As Integer = 0 To Me.Count - 1
                If TrackName.Equals(Me(i).TrackSetting.TrackName) Then
                    Return Me(i)
                End If
            Next
            Return Nothing
        End Get
    End Property


    ''' <summary>
    ''' Counts only Registered items; Modified, Appended and Deleted items, which IsEntry also
    ''' treats as entries, are not counted.
    ''' </summary>
    Public Function GetEntryCount() As Integer
        Dim cnt As Integer = 0
        For i As Integer = 0 To Me.Count - 1
            If Me(i).EditFlag = Common.CEnumDefine.EEditFlag.Registered Then
                cnt = cnt + 1
            End If
        Next

        Return cnt
    End Function

    ''' <summary>
    ''' Returns True as soon as one item is in an error state; an empty collection gives False.
    ''' IsEdited below follows the same pattern.
    ''' </summary>
    Public Function IsError() As Boolean
        For i As Integer = 0 To Me.Count - 1
            If Me(i).IsError() Then
                Return True
            End If
        Next
        Return False
    End Function

    Public Function IsEdited() As Boolean
        For i As Integer = 0 To Me.Count - 1
            If Me(i).IsEdited() Then
                Return True
            End If
        Next
        Return False
    End Function


#Region " ICamparable "
    Public Function VersionKey() As String Implements ICopyPastable.VersionKey
        Return "DataObjectV612"
    End Function

    Public Function Clone() As Object Implements ICopyPastable.Clone
        ' MyClass calls this class's Copy, so the clone holds a Copy of every item.
        Return MyClass.Copy()
    End Function

    Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements ICopyPastable.GetObjectData
        ' Only the type is recorded; no item data is added to the SerializationInfo.
        info.SetType(GetType(CTrackInfoCollection))
    End Sub

    Public Function DataCount() As Integer Implements ICopyPastable.DataCount
        Return MyClass.Count
    End Function

#End Region

End Class
End Namespace
