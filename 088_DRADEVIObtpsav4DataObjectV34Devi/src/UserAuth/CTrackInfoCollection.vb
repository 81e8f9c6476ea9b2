' Holds an ordered list of CTrackInfo objects on top of CollectionBase, and casts every element
' read back through Item to CTrackInfo. The lookups scan from index 0 and return the first entry
' whose track ID or track name matches. The status methods combine each element's EditFlag,
' IsError and IsEdited into one answer for the whole list. Copy builds a new list from element
' copies, and the ICopyPastable members Clone, VersionKey, GetObjectData and DataCount rest on
' that copy and on the element count.
Imports System.Runtime.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common

Namespace UserAuth

    ''' <summary>
    ''' トラック情報のコレクション.
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV34.Device.UserAuth")> _
    Public Class CTrackInfoCollection
        Inherits System.Collections.CollectionBase
        Implements v2.DataObject.ICopyPastable


        ''' <summary>
        ''' Reads and writes the inner list directly, so an index outside 0 to Count - 1 raises the
        ''' list's ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CTrackInfo
            Get
                Item = DirectCast(List(index), CTrackInfo)
            End Get

            Set(ByVal value As CTrackInfo)
                List(index) = value
            End Set
        End Property


        Public Function Add(ByVal value As CTrackInfo) As Integer
            ' Returns the position the new element got, which is always the old Count because
            ' List.Add appends at the end.
            Add = List.Add(value)
        End Function


        Public Function IndexOf(ByVal value As CTrackInfo) As Integer
            IndexOf = List.IndexOf(value)
        End Function


        Public Sub Insert(ByVal index As Integer, ByVal value As CTrackInfo)
            List.Insert(index, value)
        End Sub


        Public Sub Remove(ByVal value As CTrackInfo)
            List.Remove(value)
        End Sub


        Public Function Contains(ByVal value As CTrackInfo) As Boolean
            Contains = List.Contains(value)
        End Function

        ''' <summary>
        ''' コレクションの複製を作成する.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTrackInfoCollection
            Dim objInfo As New CTrackInfoCollection
            ' Each element is copied through its own Copy, so the new list shares no CTrackInfo
            ' instance with this one; an empty list gives an empty copy.
            For index As Integer = 0 To Me.Count - 1
                objInfo.Add(Me.Item(index).Copy)
            Next
            Return objInfo
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較する.
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTrackInfoCollection) As Boolean
            ' Two lists are equal only with the same count and pairwise-equal elements at the same
            ' positions, so the same tracks in a different order compare unequal.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Count Then Return False

            For cnt As Integer = 0 To Count - 1
                ' Equals is called on the argument's element with this list's element as its
                ' parameter.
                If Not objInfo.Item(cnt).Equals(Item(cnt)) Then
                    Return False
                End If
            Next

            Return True
        End Function

        ''' <summary>
        ''' トラックID取得
        ''' </summary>
        Public ReadOnly Property ItemByTrackID(ByVal TrackID As Integer) As CTrackInfo
            Get
                For index As Integer = 0 To Count - 1
                    Dim parsedID As Integer
                    ' TrackID is held as text, so it is parsed first and entries whose TrackID is
                    ' not an integer, such as empty text, are skipped; "05" parses to 5 and
                    ' matches a TrackID of 5.
                    If Integer.TryParse(Item(index).TrackSetting.TrackID, parsedID) Then
                        If parsedID = TrackID Then
                            Return Item(index)
                        End If
                    End If
                Next

                ' Reached when no entry matches, which includes an empty list.
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' トラック名取得
        ''' </summary>
        Public ReadOnly Property ItemByTrackName(ByVal TrackName As String) As CTrackInfo
            Get
                ' A Nothing or empty name never matches, so the scan is skipped and Nothing is
                ' returned at once.
                If TrackName Is Nothing OrElse "".Equals(TrackName) Then
                    Return Nothing
                End If

                For index As Integer = 0 To Count - 1
                    ' String.Equals compares ordinally and case-sensitively, so "Sales" does not
                    ' match "sales"; if names repeat, the lowest index wins.
                    If TrackName.Equals(Item(index).TrackSetting.TrackName) Then
                        Return Item(index)
                    End If
                Next

                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' コレクションの内で有効なログイン名の数を返す.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetEntryCount() As Integer
            Dim cnt As Integer = 0
            For index As Integer = 0 To Me.Count - 1
                ' Only Registered counts; entries flagged Modified, Appended or Deleted are left
                ' out even though they also exist in the list.
                If Me.Item(index).EditFlag = CEnumDefine.EEditFlag.Registered Then
                    cnt += 1
                End If
            Next
            Return cnt
        End Function

        ''' <summary>
        ''' 格納しているデータがエラーであるかを示す.(入力エラーデータがあれば, trueが返る)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            For index As Integer = 0 To Me.Count - 1
                ' Stops at the first element in error; an empty list is never in error.
                If Me.Item(index).IsError Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' 保持する値が編集済みであるかどうかを返す.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            For index As Integer = 0 To Me.Count - 1
                ' True as soon as one element reports a pending edit; an empty list gives False.
                If Me.Item(index).IsEdited Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' バージョンチェック用文字列を返す．
        ''' </summary>
        ''' <returns>バージョンチェック用
        ''' 文字列．</returns>
        ''' <remarks></remarks>
        Public Function VersionKey() As String Implements v2.DataObject.ICopyPastable.VersionKey
            ' Fixed tag for ICopyPastable that names the data object version the list belongs to.
            Return "DataObjectV34"
        End Function

        ''' <summary>
        ''' このインスタンスの複製を作成する．
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Clone() As Object Implements v2.DataObject.ICopyPastable.Clone
            ' Hands back the deep copy from Copy, typed as Object to fit the interface.
            Return Copy()
        End Function

        ''' <summary>
        ''' オブジェクトを直列化
        ''' </summary>
        ''' <param name="info"></param>
        ''' <param name="context"></param>
        ''' <remarks></remarks>
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements v2.DataObject.ICopyPastable.GetObjectData
            'クラス名を保存する.
            info.SetType(GetType(CTrackInfoCollection))
        End Sub

        ''' <summary>
        ''' データ数
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DataCount() As Integer Implements v2.DataObject.ICopyPastable.DataCount
            ' Same value as the CollectionBase Count, exposed through ICopyPastable.
            Return Count
        End Function

    End Class

End Namespace
