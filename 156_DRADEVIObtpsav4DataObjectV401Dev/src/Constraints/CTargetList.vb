' Typed list of CTargetInf built on CollectionBase. The typed members only pass items to the inner
' list, while Copy and Equals walk the items by index and rely on each element's own Copy and
' Equals.
Option Explicit On
Option Strict On
Imports System.Xml.Serialization

Namespace Constraints
    ''' <summary>
    ''' CTargetListクラスの定義を宣言します。
    ''' </summary>
    ''' <remarks>CTargetInfのコレクションを返します。</remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV401.Device.Constraints")> _
    Public Class CTargetList
        Inherits System.Collections.CollectionBase

        Public Sub New()
            MyBase.New()
        End Sub

        Public Default Property Item(ByVal index As Integer) As CTargetInf
            Get
                ' CType throws if a non-CTargetInf object was placed in the list through the
                ' untyped IList interface; an index outside the list also throws.
                Item = CType(Me.List(index), CTargetInf)
            End Get
            Set(ByVal Value As CTargetInf)
                Me.List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CTargetInf) As Integer
            ' Returns the zero-based position of the new item, for example 0 for the first Add on
            ' an empty list.
            Add = Me.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CTargetInf) As Integer
            IndexOf = Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CTargetInf)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CTargetInf)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CTargetInf) As Boolean
            ' If value is found in the list, Contains returns True.
            Contains = Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' コピーを作成します。
        ''' </summary>
        ''' <returns>コピー</returns>
        Public Function Copy() As CTargetList
            Dim Info As New CTargetList

            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Each element is copied through CTargetInf.Copy, so a Nothing element stops the
                ' copy with an exception.
                Info.Add(Me(i).Copy)
            Next

            Copy = Info
        End Function

        ''' <summary>
        ''' 指定された CTargetListオブジェクトと等しいかどうかを表します。
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CTargetList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Comparison is positional: [A, B] and [B, A] return False at i = 0 even though
                ' they hold the same items, and two empty lists return True.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function
    End Class
End Namespace
