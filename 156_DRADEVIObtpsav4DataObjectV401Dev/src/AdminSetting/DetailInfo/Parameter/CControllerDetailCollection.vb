' Holds CControllerInfo entries in order through CollectionBase, with typed indexer, add, insert,
' remove and lookup members that cast to and from CControllerInfo. Copy fills a new collection
' with each entry's own Copy, and Equals checks the count first, then each position in turn.
Imports System.Collections.Generic

Namespace AdminSetting.DetailInfo.Parameter
<Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device.AdminSetting.DetailInfo.Parameter")> _
Public Class CControllerDetailCollection
    Inherits CollectionBase

#Region " Indexer "

    Default Public Property Item(ByVal index As Integer) As CControllerInfo
        Get

            Return CType(List(index), CControllerInfo)

        End Get
        Set(ByVal value As CControllerInfo)

            List(index) = value

        End Set
    End Property

#End Region

#Region " Public Method "

    Public Function Add(ByVal value As CControllerInfo) As Integer
        Return List.Add(value)
    End Function

    ''' <summary>
    ''' Lookup goes through Object.Equals, which CControllerInfo does not override, so IndexOf,
    ''' Contains and Remove find only the very same instance, not an equal copy.
    ''' </summary>
    Public Function IndexOf(ByVal value As CControllerInfo) As Integer
        Return List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CControllerInfo)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CControllerInfo)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CControllerInfo) As Boolean
        Return List.Contains(value)
    End Function

    ''' <summary>
    ''' オブジェクトコピー
    ''' </summary>
    ''' <returns>オブジェクトコピーインスタンス</returns>
    Public Function Copy() As CControllerDetailCollection
        Dim _list As New CControllerDetailCollection
        For i As Integer = 0 To Me.Count - 1
            _list.Add(Me.Item(i).Copy())
        Next
        Return _list
    End Function


    Public Function Equals(ByVal objInfo As CControllerDetailCollection) As Boolean

        '--個数チェック
        If objInfo Is Nothing OrElse objInfo.Count <> Me.Count Then Return False

        '--ローカル要素チェック
        For i As Integer = 0 To Me.Count - 1
            ' Entries are paired by index, so the same entries in another order give False. A
            ' Nothing entry on either side makes the call throw.
            If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
        Next

        Return True

    End Function
#End Region

End Class
End Namespace
