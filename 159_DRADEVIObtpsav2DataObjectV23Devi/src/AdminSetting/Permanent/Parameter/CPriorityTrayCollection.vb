' A typed list of CPriorityTray entries built on CollectionBase, whose inner List does the
' storage. The typed members cast values or forward calls to that list. Copy rebuilds the list
' from each entry's Copy, and Equals compares two lists entry by entry in position order.
Option Explicit On
Option Strict On

Namespace AdminSetting.Permanent.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPriorityTrayCollection
        Inherits System.Collections.CollectionBase

        Public Sub New()
            MyBase.New()
        End Sub

        Default Public Property Item(ByVal index As Integer) As CPriorityTray
            Get
                ' Option Strict On needs the explicit CType because List.Item returns Object.
                Return CType(List.Item(index), CPriorityTray)
            End Get
            Set(ByVal Value As CPriorityTray)
                List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CPriorityTray) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CPriorityTray) As Integer
            ' The inner list matches entries with Object.Equals, which CPriorityTray does not
            ' override. IndexOf, Contains and Remove therefore find only the same instance, not an
            ' equal copy.
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CPriorityTray)
            List.Insert(index, value)
        End Sub

        Public Overloads Sub Remove(ByVal value As CPriorityTray)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CPriorityTray) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>このインスタンスのコピーを生成します</summary>
        ''' <returns>コピーされた新しいインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPriorityTrayCollection
            Dim tmpCollection As New CPriorityTrayCollection
            Dim i As Integer
            ' For an empty collection Count - 1 is -1, so the loop body never runs and the result
            ' is an empty copy.
            For i = 0 To Me.Count - 1
                tmpCollection.Add(Me(i).Copy())
            Next
            Return tmpCollection
        End Function

        ''' <summary>プロパティの値を比較し一致した場合 true を返します</summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>一致した場合 true</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPriorityTrayCollection) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Order matters here: [A, B] and [B, A] are unequal even though they hold the same
                ' entries.
                If objInfo(i).Equals(Me(i)) = False Then Return False
            Next
            Return True
        End Function

    End Class
End Namespace
