' Keeps an ordered list of CControllerInfo objects on CollectionBase; its inner List stores the
' items, and the typed members only fix the element type. With Option Strict On, the Item getter
' needs an explicit CType cast from Object. Copy and Equals go element by element through
' CControllerInfo's own Copy and Equals, so the result of either depends on those methods.
' Contains, IndexOf and Remove rely on the inner list's matching instead.
Option Strict On
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter

    ''' <summary>
    ''' コントローラー情報リスト
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CControllerDetailCollection
        Inherits System.Collections.CollectionBase

        Default Public Property Item(ByVal index As Integer) As CControllerInfo
            Get
                Return CType(Me.List(index), CControllerInfo)
            End Get
            Set(ByVal value As CControllerInfo)
                Me.List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CControllerInfo) As Integer
            Return Me.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CControllerInfo) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CControllerInfo)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CControllerInfo)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CControllerInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CControllerDetailCollection

            Dim cloneData As New CControllerDetailCollection
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' A new collection is filled with each element's Copy result in the same order, so
                ' indexes match between the source and the copy.
                cloneData.Add(Me.Item(i).Copy)
            Next i
            Return cloneData

        End Function

        ''' <summary>
        ''' コントローラー情報リスト比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CControllerDetailCollection) As Boolean

            ' A Nothing argument or a length mismatch ends the comparison early with False, before
            ' any element's Equals is called.
            If objInfo Is Nothing Then Return False

            If objInfo.Count <> Me.Count Then Return False

            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Elements are compared only at equal positions, so the same controllers in a
                ' different order give False.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next i
            Return True

        End Function
    End Class

End Namespace
