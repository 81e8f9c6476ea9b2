' Keeps an ordered list of CBoxInfo entries on CollectionBase, and its typed members forward to
' the inner List. Copy fills a new list with each element's own Copy in the same order. Equals
' matches two lists position by position. XmlType sets the DataObjectV515s.Device.Box namespace
' used by XmlSerializer, which rebuilds the list through Add and the indexer.
Imports System.Xml.Serialization
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace Box

    ''' <summary>
    ''' 中継ボックス一覧
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV515s.Device.Box")> _
    Public Class CRelayBoxList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                Return CType(Me.List(index), CBoxInfo)
            End Get
            Set(ByVal Value As CBoxInfo)
                Me.List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CBoxInfo) As Integer
            ' Returns the index at which the entry was stored, which equals the count before the
            ' call.
            Return Me.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CBoxInfo)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' 同内容を持つ新しいインスタンスを生成する
        ''' </summary>
        ''' <returns>コピーしたインスタンス</returns>
        ''' <remarks></remarks>
        Public Shadows Function Copy() As CRelayBoxList
            Dim _retInst As New CRelayBoxList
            For lnc As Integer = 0 To Me.Count - 1
                _retInst.Add(Me(lnc).Copy)
            Next lnc
            Return _retInst
        End Function

        ''' <summary>
        ''' 同内容を持つかどうか
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>同内容ならTrue</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CRelayBoxList) As Boolean
            ' A Nothing argument or a different count gives False before any element is touched.
            ' Otherwise the elements are compared index by index, using Equals on the argument's
            ' elements.
            If objInfo Is Nothing Then Return False
            If Not objInfo.Count = Me.Count Then Return False
            For lnc As Integer = 0 To Me.Count - 1
                If Not objInfo(lnc).Equals(Me(lnc)) Then Return False
            Next
            Return True
        End Function
    End Class

End Namespace
