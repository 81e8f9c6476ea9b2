' Typed CollectionBase list of CTrackInfo that also takes part in copy and paste through
' ICopyPastable. Its members forward to the inner List. Copy and Clone produce a new collection of
' element copies, while Equals compares the counts and then the elements by position. Lookups
' return the first track matching a numeric ID or an exact name. The counting and status helpers
' read each track's EditFlag directly or through CTrackInfo's predicates, so their results follow
' whatever flags the tracks hold at the time of the call.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Imports System.Xml.Serialization

Namespace UserAuth
    <XmlTypeAttribute(Namespace:="DataObjectV521.Device.UserAuth")> _
    Public Class CTrackInfoCollection
        Inherits System.Collections.CollectionBase
        Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable

#Region "メソッド"
        '***************************************************************
        '<メソッド>
        'コレクションのインデクサ
        Default Public Property Item(ByVal index As Integer) As CTrackInfo
            Get
                ' Casts the stored object; an index outside 0 to Count - 1 raises
                ' ArgumentOutOfRangeException.
                Return CType(Me.List(index), CTrackInfo)
            End Get
            Set(ByVal Value As CTrackInfo)
                Me.List(index) = Value
            End Set
        End Property

        'コレクションに新しい要素を追加する
        Public Function Add(ByVal value As CTrackInfo) As Integer

            ' Returns the new element's zero-based index.
            Return (MyBase.List.Add(value))

        End Function

        'コレクションの中に指定された要素が入っているかを調査する
        Public Function IndexOf(ByVal value As CTrackInfo) As Integer

            Return (MyBase.List.IndexOf(value))

        End Function
        'コレクションの指定された位置に新しい要素を挿入する
        Public Sub Insert(ByVal index As Integer, ByVal value As CTrackInfo)

            MyBase.List.Insert(index, value)

        End Sub
        'コレクションから指定された要素を削除する
        Public Sub Remove(ByVal value As CTrackInfo)

            MyBase.List.Remove(value)

        End Sub
        'コレクションに指定された要素があるかを調査する
        Public Function Contains(ByVal value As CTrackInfo) As Boolean

            Return (MyBase.List.Contains(value))

        End Function
#End Region

#Region "[メソッド]"
        '**************************************************************
        'Description : コレクションに格納されているインスタンスのコピーを作る
        'Arguments   : なし
        'Returns     : CTrackInfoCollection-コピーした結果をCTrackInfoCollection型に戻す
        'Modify      : 2011/11/30
        '**************************************************************
        Public Function Copy() As CTrackInfoCollection
            ' An empty collection returns an empty copy; each element is duplicated with
            ' CTrackInfo.Copy, so the copied tracks do not share their settings or counters with
            ' the originals.
            Dim objInfo As New CTrackInfoCollection

            For i As Integer = 0 To Me.Count - 1
                objInfo.Add(Me(i).Copy)
            Next
            Return objInfo
        End Function

        '**************************************************************
        'Description : インスタンスが等しいか判定
        'Arguments   : objInfo-比較対称のオブジェクト
        'Returns     : Boolean-比較結果
        'Modify      : 2011/12/07
        '**************************************************************
        Public Overloads Function Equals(ByVal objInfo As CTrackInfoCollection) As Boolean
            'チェック開始
            If objInfo Is Nothing Then Return False
            ' Counts are compared first so that the positional loop never indexes past the shorter
            ' collection.
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                ' Uses CTrackInfo.Equals, which ignores EditFlag and the display state, so two
                ' collections that differ only in edit status compare equal; element order
                ' matters.
                If objInfo(i).Equals(Me(i)) = False Then Return False
            Next
            '終点
            Return True
        End Function
        '**************************************************************
        'Description : TrackIDに一致するインスタンスを返す
        'Arguments   : TrackID-
        'Returns     : CTrackInfo-
        'Modify      : 2011/11/30
        '**************************************************************
        Public ReadOnly Property ItemByTrackID(ByVal TrackID As Integer) As CTrackInfo
            Get
                ' Linear scan that returns the first match; when several tracks share an ID, the
                ' later ones cannot be reached through this property.
                For i As Integer = 0 To Me.Count - 1
                    Dim parsedID As Integer
                    ' TrackID is stored as text and parsed for each element: "007" matches TrackID
                    ' 7, while a non-numeric or empty ID is skipped instead of raising an error.
                    If Integer.TryParse(Me(i).TrackSetting.TrackID, parsedID) AndAlso parsedID = TrackID Then Return Me(i)
                Next
                Return Nothing
            End Get
        End Property

        '**************************************************************
        'Description : TrackNameに一致するインスタンスを返す
        'Arguments   : TrackName-
        'Returns     : CTrackInfo-
        'Modify      : 2011/12/12
        '**************************************************************
        Public ReadOnly Property ItemByTrackName(ByVal TrackName As String) As CTrackInfo
            Get
                ' Nothing or an empty name returns Nothing at once, so tracks with empty names are
                ' never matched.
                If String.IsNullOrEmpty(TrackName) Then Return Nothing
                For i As Integer = 0 To Me.Count - 1
                    ' String.Equals is ordinal and case-sensitive: "Sales" does not match "sales".
                    If TrackName.Equals(Me(i).TrackSetting.TrackName) Then Return Me(i)
                Next
                Return Nothing
            End Get
        End Property
        '**************************************************************
        'Description : Trackインストールンスのエントリー数を返す
        'Arguments   : 
        'Returns     : Integer-
        'Modify      : 2011/12/02
        '**************************************************************
        Public Function GetEntryCount() As Integer
            Dim iCount As Integer = 0
            For i As Integer = 0 To Me.Count - 1
                ' Only Registered tracks are counted; Modified, Appended and Deleted ones are left
                ' out even though CTrackInfo.IsEntry treats them as entries. Example: flags
                ' Registered, Appended, Registered give 2.
                If Me(i).EditFlag = CEnumDefine.EEditFlag.Registered Then iCount += 1
            Next
            Return iCount
        End Function

        '**************************************************************
        'Description : インスタンスのエラーフラグをはね上げるべきか判定
        'Arguments   : 
        'Returns     : Boolean
        'Modify      : 2011/12/07
        '**************************************************************
        Public Function IsError() As Boolean
            For i As Integer = 0 To Me.Count - 1
                ' Stops at the first track in the OnError or OnErrorDuplicate state; an empty
                ' collection returns False.
                If Me(i).IsError Then Return True
            Next
            Return False
        End Function
        '**************************************************************
        'Description : インスタンスが変更されているか判定する
        'Arguments   : 
        'Returns     : Boolean
        'Modify      : 2011/12/07
        '**************************************************************
        Public Function IsEdited() As Boolean
            For i As Integer = 0 To Me.Count - 1
                ' Returns True as soon as any track is Modified, Appended or Deleted.
                If Me(i).IsEdited Then Return True
            Next
            Return False
        End Function
#End Region

#Region "VersionDataObject (Do not delete!)"
        ''' <summary>
        ''' DataObjectのバージョンを返す
        ''' </summary>
        Public Function VersionKey() As String Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.VersionKey
            ' A constant string that ICopyPastable uses to identify the data object version.
            Return "DataObjectV521"
        End Function
#End Region

#Region "ClipboardOperation (Do not delete!)"

        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' Returns the element-by-element copy from Copy, typed as Object to satisfy
            ' ICloneable.
            Return Me.Copy
        End Function

        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            ' Only records the type; no elements are written to the SerializationInfo here.
            info.SetType(GetType(CTrackInfoCollection))
        End Sub

#End Region

#Region "[メソッド]"
        Public Function DataCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.DataCount
            ' Reports the number of tracks, the same value as CollectionBase.Count.
            Return Count
        End Function
#End Region
    End Class
End Namespace
