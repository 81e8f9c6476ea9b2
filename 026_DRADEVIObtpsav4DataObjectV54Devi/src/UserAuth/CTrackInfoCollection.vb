' Typed list of CTrackInfo records on CollectionBase, whose typed members cast or pass values
' through to the inner List. On top of that it offers a deep Copy, an order-sensitive Equals,
' lookups by numeric track ID or by track name, a count of Registered records and checks for any
' error or edited record, each scanning the list from index 0. The ICopyPastable members report a
' fixed version key, clone through Copy and report Count.
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace UserAuth
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV54.Device.UserAuth")> _
Public Class CTrackInfoCollection
    Inherits System.Collections.CollectionBase
    Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable

#Region " Collectionֳ݊メ"

    Default Property Item(ByVal index As Integer) As CTrackInfo
        Get
            Return CType(MyBase.List(index), CTrackInfo)
        End Get
        Set(ByVal value As CTrackInfo)
            MyBase.List(index) = value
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

#End Region

#Region " IO[gZbTOCX "

    Public Function Copy() As CTrackInfoCollection
        Dim result As New CTrackInfoCollection
        For index As Integer = 0 To Count - 1
            ' Each record is copied through CTrackInfo.Copy, so the new collection shares no
            ' record objects with this one.
            result.Add(Item(index).Copy)
        Next
        Return result
    End Function

#End Region

#Region " ¶Þ "
    ''' <summary>
    ''' Compares record by record in order using CTrackInfo.Equals, which ignores edit and display
    ''' flags; Nothing or a different Count gives False at once.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CTrackInfoCollection) As Boolean
        If objInfo Is Nothing Then Return False
        If objInfo.Count <> Me.Count Then Return False
        For index As Integer = 0 To Count - 1
            If objInfo.Item(index).Equals(Me.Item(index)) = False Then
                Return False
            End If
        Next
        Return True
    End Function

    Public ReadOnly Property ItemByTrackID(ByVal TrackID As Integer) As CTrackInfo
        Get
            Dim TrackNumber As String

            ' TrackID is text: entries that fail IsNumeric are skipped, and the rest are
            ' converted, so 007 matches 7; the first match wins if IDs repeat, and Nothing comes
            ' back when none match.
            For index As Integer = 0 To Count - 1
                TrackNumber = Me.Item(index).TrackSetting.TrackID
                If IsNumeric(TrackNumber) Then
                    If Convert.ToInt32(TrackNumber) = TrackID Then
                        Return Item(index)
                    End If
                End If
            Next
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property ItemByTrackName(ByVal TrackName As String) As CTrackInfo
        Get
            ' Nothing or an empty name returns Nothing without scanning; otherwise the first entry
            ' whose name matches case-sensitively is returned.
            If TrackName Is Nothing OrElse "".Equals(TrackName) Then
                Return Nothing
            End If

            For index As Integer = 0 To Count - 1
                If TrackName.Equals(Me.Item(index).TrackSetting.TrackName) Then
                    Return Item(index)
                End If
            Next
            Return Nothing
        End Get
    End Property


    Public Function GetEntryCount() As Integer
        Dim result As Integer = 0
        For index As Integer = 0 To Count - 1
            ' Counts only Registered, unlike CTrackInfo.IsEntry, which also accepts Modified,
            ' Appended and Deleted.
            If Item(index).EditFlag = DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered Then
                result += 1
            End If
        Next
        Return result
    End Function
#End Region

#Region "CE: TRACK Mv}âEí"
    ''' <summary>
    ''' g[NÌG[ÌL³
    ''' </summary>
    ''' <returns>ÌG[ÌL³</returns>
    Public Function IsError() As Boolean
        For index As Integer = 0 To Count - 1
            ' Returns at the first record in an error state; an empty collection gives False.
            If Me.Item(index).IsError =True Then Return True
        Next
        Return False
    End Function

    '/RF_NO.0247 2023/02/21 ADD BEGIN
    ''' <summary>
    ''' ҏWĂ鵹ݒg[Ã
    ''' </summary>
    ''' <returns>ÌG[ÌL³</returns>
    Public Function IsEdited() As Boolean
        For index As Integer = 0 To Count - 1
            ' Same scan with CTrackInfo.IsEdited, so records that are only Registered do not
            ' count.
            If Me.Item(index).IsEdited() = True Then Return True
        Next
        Return False
    End Function
    '/RF_NO.0247 2023/02/21 ADD END
#End Region

#Region " IVWFNg "
    Public Function VersionKey() As String Implements ICopyPastable.VersionKey
        Return "DataObjectV54"
    End Function
    Public Function Clone() As Object Implements ICopyPastable.Clone
        Return Copy()
    End Function
    Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements ICopyPastable.GetObjectData
        info.SetType(GetType(CTrackInfoCollection))
    End Sub
    Public Function DataCount() As Integer Implements ICopyPastable.DataCount
        Return Count
    End Function
#End Region
End Class
End Namespace
