' Keeps an ordered, typed list of CTrackInfo objects on top of CollectionBase, casting the untyped
' inner List back to CTrackInfo on every read. Lookups scan from index 0 and return the first
' match or Nothing. Copy builds a new collection from each element's own Copy, and Clone routes
' through it for ICopyPastable. GetEntryCount, IsError and IsEdited ask each element for its edit
' state at call time, so they cache nothing.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common

Namespace UserAuth

    ''' <summary>
    ''' トラック情報のコレクション
    ''' </summary>
    <XmlType([Namespace]:="DataObjectV42.Device.UserAuth")>
    Public Class CTrackInfoCollection
        Inherits CollectionBase
        Implements ICopyPastable

#Region "constructor"
        ''' <summary>
        ''' Default constructor
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

        ''' <summary>
        ''' Index must lie in 0..Count-1, or CollectionBase raises ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CTrackInfo
            Get
                Return CType(List(index), CTrackInfo)
            End Get
            Set(ByVal value As CTrackInfo)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the new item's position, Count-1 after the append. Duplicates are accepted, and
        ''' CollectionBase's default validation rejects Nothing with ArgumentNullException.
        ''' </summary>
        Public Function Add(ByVal value As CTrackInfo) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' The inner list compares with Object.Equals(Object), not with a typed Equals(CTrackInfo)
        ''' overload.
        ''' </summary>
        Public Function IndexOf(ByVal value As CTrackInfo) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CTrackInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Removes only the first matching occurrence. A value that is absent is ignored.
        ''' </summary>
        Public Sub Remove(ByVal value As CTrackInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CTrackInfo) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Return deep copy
        ''' </summary>
        Public Function Copy() As CTrackInfoCollection
            ' This copy is only as deep as CTrackInfo.Copy makes each element. The new list keeps
            ' the same order.
            Dim objNewCollection As New CTrackInfoCollection()
            For index As Integer = 0 To Me.Count - 1
                objNewCollection.Add(Me(index).Copy())
            Next
            Return objNewCollection
        End Function

        ''' <summary>
        ''' 2つのインスタンスが等しいかを返す
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTrackInfoCollection) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            ' The comparison depends on order: the same tracks in a different order are unequal.
            For index As Integer = 0 To Me.Count - 1
                If Not objInfo(index).Equals(Me(index)) Then
                    Return False
                End If
            Next
            Return True
        End Function

        Public ReadOnly Property ItemByTrackID(ByVal TrackID As Integer) As CTrackInfo
            Get
                For index As Integer = 0 To Me.Count - 1
                    ' A TrackID that does not parse as an Int32 is skipped. The first match wins, and Nothing is
                    ' returned when no track matches.
                    Dim parsedID As Integer
                    If Integer.TryParse(Me(index).TrackSetting.TrackID, parsedID) AndAlso parsedID = TrackID Then
                        Return Me(index)
                    End If
                Next
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property ItemByTrackName(ByVal TrackName As String) As CTrackInfo
            Get
                ' Nothing or an empty name never matches, even if a track has an empty TrackName.
                If TrackName Is Nothing OrElse "".Equals(TrackName) Then
                    Return Nothing
                End If
                For index As Integer = 0 To Me.Count - 1
                    ' String.Equals is an ordinal, case-sensitive match, so "Track" does not find
                    ' "track".
                    If TrackName.Equals(Me(index).TrackSetting.TrackName) Then
                        Return Me(index)
                    End If
                Next
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' 登録済みの件数
        ''' </summary>
        Public Function GetEntryCount() As Integer
            Dim count As Integer = 0
            For index As Integer = 0 To Me.Count - 1
                ' Only Registered counts. For flags Registered, Modified and Registered the result
                ' is 2.
                If Me(index).EditFlag = CEnumDefine.EEditFlag.Registered Then
                    count += 1
                End If
            Next
            Return count
        End Function

        ''' <summary>
        ''' エラーか否か
        ''' </summary>
        Public Function IsError() As Boolean
            ' Stops at the first element in error. An empty collection returns False.
            For index As Integer = 0 To Me.Count - 1
                If Me(index).IsError() Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' 編集されたか否か
        ''' </summary>
        Public Function IsEdited() As Boolean
            For index As Integer = 0 To Me.Count - 1
                If Me(index).IsEdited() Then
                    Return True
                End If
            Next
            Return False
        End Function

        Public Function VersionKey() As String Implements ICopyPastable.VersionKey
            Return "DataObjectV42"
        End Function

        Public Function Clone() As Object Implements ICopyPastable.Clone
            Return Copy()
        End Function

#Region "serialize"
        ''' <summary>
        ''' Data set for serialize
        ''' </summary>
        ''' <param name="info"></param>
        ''' <param name="context"></param>
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements ICopyPastable.GetObjectData
            ' Adds no values, so the SerializationInfo records only the type to rebuild.
            info.SetType(GetType(CTrackInfoCollection))
        End Sub
#End Region

        ''' <summary>
        ''' Same as Count, exposed through ICopyPastable.
        ''' </summary>
        Public Function DataCount() As Integer Implements ICopyPastable.DataCount
            Return Count
        End Function

    End Class

End Namespace
