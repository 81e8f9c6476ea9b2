' Keeps an ordered list of strings, with typed list access plus a Copy and an Equals that work
' element by element. Copy fills a new list in the same order. Equals needs equal counts and an
' equal string at each position, so order matters.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Namespace Address.Parameter
    ''' <summary>
    ''' 連続アドレスの配列用クラス(フィールド名無しタグ用)
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CAbbrNoList : Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As String
            Get
                Return CType(List(index), String)
            End Get
            Set(ByVal value As String)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As String) As Integer

            Return List.Add(value)

        End Function
        Public Function IndexOf(ByVal value As String) As Integer

            Return List.IndexOf(value)

        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As String)

            List.Insert(index, value)

        End Sub
        Public Sub Remove(ByVal value As String)

            List.Remove(value)

        End Sub
        Public Function Contains(ByVal value As String) As Boolean

            Return List.Contains(value)

        End Function

        Public Function Copy() As CAbbrNoList

            Dim obj As New CAbbrNoList
            For i As Integer = 0 To Count - 1
                ' Strings are immutable, so adding the same references still gives a list that
                ' changes independently of this one.
                obj.Add(Item(i))
            Next
            Return obj

        End Function

        Public Overloads Function Equals(ByVal objInfo As CAbbrNoList) As Boolean

            ' Returning Nothing from a Boolean function gives False, so a null argument compares
            ' unequal.
            If objInfo Is Nothing Then Return Nothing

            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                ' String.Equals is ordinal here, so "01" and "1" count as different entries.
                If Not (objInfo(i).Equals(Item(i))) Then Return False
            Next
            Return True

        End Function
    End Class
End Namespace
