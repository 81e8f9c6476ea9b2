' Keeps an ordered, typed list of CVersion objects on top of CollectionBase; its inner List does
' the storage, and each public member only fixes the element type. Copy and Equals work element by
' element through CVersion.Copy and CVersion.Equals, so a copy holds new objects and comparison is
' by value and position. Contains, IndexOf and Remove go through the inner list, which matches
' items with Object.Equals rather than the CVersion overload, so they find only the same instance,
' not an equal copy.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' バージョン情報リスト
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.DetailInfo")> _
    Public Class CVersionCollection
        Inherits System.Collections.CollectionBase

#Region "プロパティ"
        Default Public Property Item(ByVal index As Integer) As CVersion
            Get
                ' The stored object is cast back to CVersion; an index outside 0 to Count - 1
                ' makes the inner list throw ArgumentOutOfRangeException.
                Return CType(Me.List(index), CVersion)
            End Get
            Set(ByVal value As CVersion)
                Me.List(index) = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

#End Region

        ''' <summary>
        ''' バージョン情報オブジェクトを追加します
        ''' </summary>
        ''' <param name="value">バージョン情報オブジェクト</param>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CVersion) As Integer
            ' Returns the zero-based position of the added item, for example 0 for the first Add.
            Return Me.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CVersion) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CVersion)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CVersion)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CVersion) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        ''' <returns>ディープコピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CVersionCollection

            Dim cloneInstance As New CVersionCollection
            Dim i As Integer

            For i = 0 To Me.Count - 1
                ' Each element is copied rather than added as is, so changing a version in the
                ' copy leaves this list's element alone.
                cloneInstance.Add(Me.Item(i).Copy)
            Next

            Return cloneInstance

        End Function

        ''' <summary>
        ''' バージョン情報リストと比べ、同じ場合、Trueを返す
        ''' </summary>
        ''' <param name="objInfo">比べる対象</param>
        ''' <returns>True：同じ場合</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CVersionCollection) As Boolean

            If (objInfo Is Nothing) Then
                Return False
            End If

            ' Lists of different length are unequal before any element is looked at, which also
            ' keeps the index loop inside both lists.
            If (objInfo.Count <> Me.Count) Then
                Return False
            End If

            With objInfo
                Dim i As Integer
                For i = 0 To Me.Count - 1
                    ' Position matters: [A, B] and [B, A] compare unequal even though they hold
                    ' the same elements.
                    If Not .Item(i).Equals(Me.Item(i)) Then Return False
                Next
            End With

            Return True
        End Function

    End Class

End Namespace
