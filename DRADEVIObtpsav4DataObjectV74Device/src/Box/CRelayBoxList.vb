' A typed list of CBoxInfo entries for relay boxes, built on CollectionBase. Storage lives in the
' base's untyped inner list, and each member here casts or forwards to it. Copy builds a new list
' from each element's Copy, and Equals walks both lists by index.
Imports System.Xml.Serialization

Namespace Box
    ''' <summary>
    ''' 中継ボックス一覧
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV74.Device.Box")> _
    Public Class CRelayBoxList
        Inherits CollectionBase
        Public Sub New()
        End Sub

        Public Default Property Item(ByVal index As Integer) As CBoxInfo
            Get
                ' Reading an index outside 0 to Count-1 throws ArgumentOutOfRangeException from
                ' the inner list.
                Return CType(List(index), CBoxInfo)
            End Get
            Set(ByVal Value As CBoxInfo)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CBoxInfo) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            ' index may range from 0 to Count. For example, Insert(Count, x) behaves like Add, and
            ' Insert(0, x) shifts every existing entry up by one.
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CBoxInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return (List.Contains(value))
        End Function

        Public Function Copy() As CRelayBoxList
            Dim objTmp As New CRelayBoxList

            ' The new list gets new element objects in the same order, so adding to or removing
            ' from it leaves this list as it was.
            For i As Integer = 0 To Me.Count - 1
                objTmp.Add(Me.Item(i).Copy)
            Next i

            Return (objTmp)
        End Function

        ''' <summary>
        ''' 等値比較メソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>等しければTrue</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CRelayBoxList) As Boolean

            ' A Nothing argument returns False instead of throwing.
            If objInfo Is Nothing Then
                Return False
            End If

            ' Lists of different lengths return False before any element is compared.
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                ' Each pair is compared through the element's own Equals, and the first differing
                ' position ends the loop.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next i

            Return True

        End Function

    End Class
End Namespace
