' Keeps an ordered, typed list of strings on top of CollectionBase, serialized under the given XML
' namespace. Every member forwards to the base class's List, so its checks apply: adding or
' inserting Nothing throws ArgumentNullException, and an index out of range throws
' ArgumentOutOfRangeException. Copy and Equals let owning objects clone the list and compare it by
' content.
Namespace Address.Parameter
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV515s.Device.Address.Parameter")> _
    Public Class CAbbrNoList
        Inherits System.Collections.CollectionBase

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Reads convert the stored object back with CStr. Every write goes through List, so only
        ''' strings ever reach the store.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As String
            Get
                Return CStr(List(index))
            End Get
            Set(ByVal value As String)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' 追加.
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As String) As Integer
            ' Returns the zero-based position of the new item. For example, it returns 2 when the
            ' list already held two items.
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' インデックス取得.
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As String) As Integer

            ' Returns -1 when the value is absent. Matching uses String equality, so case and
            ' spacing must agree exactly.
            Return (List.IndexOf(value))

        End Function

        ''' <summary>
        ''' 挿入.
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As String)

            List.Insert(index, value)

        End Sub

        ''' <summary>
        ''' 削除.
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As String)

            ' Removes only the first match. If the value is absent, CollectionBase throws
            ' ArgumentException rather than ignoring the call.
            List.Remove(value)

        End Sub

        ''' <summary>
        ''' 存在チェック.
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As String) As Boolean

            Return (List.Contains(value))
        End Function


        ''' <summary>
        ''' コピーの作成
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAbbrNoList

            ' Strings are immutable, so adding the same references still gives a list that changes
            ' independently of this one.
            Dim ReturnList As New CAbbrNoList

            For loopCount As Integer = 0 To Count - 1

                ReturnList.Add(Me.Item(loopCount))

            Next

            Return ReturnList

        End Function

        ''' <summary>
        ''' メンバの比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAbbrNoList) As Boolean

            ' This overloads Object.Equals rather than overriding it, so a call through an Object
            ' reference still compares references. Lists match only with the same count and equal
            ' strings at each position: ["1","2"] against ["2","1"] fails at index 0.
            If objInfo Is Nothing Then
                Return False
            End If

            ' Checking the count first keeps the loop from indexing past the end of objInfo.
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For loopCount As Integer = 0 To Count - 1

                If objInfo.Item(loopCount).Equals(Me.Item(loopCount)) = False Then
                    Return False
                End If

            Next

            Return True

        End Function

    End Class
End Namespace
