' Keeps an ordered list of strings in a CollectionBase so it can be XML-serialized. Typed wrappers
' cast items to and from String. Copy builds a new list with the same strings in the same order.
' Equals requires equal length and matching strings position by position.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' CStaticMultipleValueListクラス＿メンバ定義
    ''' </summary>
    <XmlType(Namespace:="DataObjectV69.Device.UserAuth.Parameter")> _
    Public Class CStaticMultipleValueList
        Inherits System.Collections.CollectionBase

        '/**************************************************************/
        ' 機能      : CStaticMultipleValueListクラス＿メソッドの定義
        ' 機能説明  : 
        '  CStaticMultipleValueListクラス＿メンバの一覧
        '/**************************************************************/
#Region "CStaticMultipleValueListクラス＿メソッドの定義"

        Default Public Property Item(ByVal index As Integer) As String
            Get
                ' CollectionBase rejects Nothing as an item, so reads return the stored
                ' non-Nothing string.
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
            ' String overrides Equals, so IndexOf, Remove and Contains match by content using
            ' ordinal, case-sensitive comparison. For example, "abc" does not find "ABC".
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, _
        ByVal value As String)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As String)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As String) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Copy　
        ''' </summary>
        Public Function Copy() As CStaticMultipleValueList
            Dim posList As New CStaticMultipleValueList

            Dim index As Integer
            For index = 0 To Me.Count - 1
                ' Strings are immutable, so copying the references gives a list that is
                ' independent of this one.
                posList.Add(Me.Item(index))
            Next
            Return posList
        End Function

        ''' <summary>
        ''' オブジェクト比較
        ''' </summary>
        ''' <param name="objInfo">判定するオブジェクト</param>
        ''' <returns>True = 同じ/False = 異なる</returns>
        Public Overloads Function Equals(ByVal objInfo As CStaticMultipleValueList) As Boolean
            Dim index As Integer

            ' Nothing, or a different count, is unequal. For example, {"a","b"} against {"b","a"}
            ' fails at index 0.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For index = 0 To Me.Count - 1
                If objInfo(index).Equals(Me.Item(index)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

#End Region

    End Class
End Namespace
