' A typed collection of CWinsServer entries built on CollectionBase, whose List wrapper does the
' storage and validation while these members add casts to the element type. Copy and Equals give
' CWins deep copying and order-sensitive comparison. The two lookup functions return the first
' entry whose index text or priority text matches.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

''' <summary>
''' Winsサーバー情報のコレクション
''' </summary>
<XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Network.Parameter")> _
Public Class CWinsServerList
    Inherits CollectionBase

#Region "Constractor"
    ''' <summary>
    ''' Constractor
    ''' </summary>
    Public Sub New()
    End Sub
#End Region

#Region "Properties"
    ''' <summary>指定されたインデックスのWinsサーバー情報</summary>
    Default Public Property Item(ByVal index As Integer) As CWinsServer
        Get
            ' A position outside 0 to Count-1 throws ArgumentOutOfRangeException; the position has
            ' no link to the entry's Index property.
            Return CType(Me.List(index), CWinsServer)
        End Get
        Set(ByVal value As CWinsServer)
            Me.List(index) = value
        End Set
    End Property
#End Region

#Region "Method"
    Public Function Add(ByVal value As CWinsServer) As Integer
        ' Returns the position of the new entry; CollectionBase rejects Nothing with
        ' ArgumentNullException.
        Return Me.List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As CWinsServer) As Integer
        ' Matching goes through Object.Equals, which the typed CWinsServer.Equals overload does
        ' not replace, so a separate entry with equal values is not found.
        Return Me.List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CWinsServer)
        Me.List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CWinsServer)
        Me.List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CWinsServer) As Boolean
        Return Me.List.Contains(value)
    End Function

    ''' <summary>
    ''' CWinsServerList オブジェクトのコピーを作成します
    ''' </summary>
    ''' <returns>コピーされた CWinsServerList オブジェクト</returns>
    Public Function Copy() As CWinsServerList
        'データのコピー
        Dim objCopy As New CWinsServerList
        For i As Integer = 0 To Me.Count - 1
            ' Each entry is rebuilt through CWinsServer.Copy in the same order, so the new list
            ' shares no entry object with this one.
            objCopy.Add(Me.Item(i).Copy())
        Next
        Return objCopy
    End Function

    ''' <summary>
    ''' 指定された CWinsServerList オブジェクトに含まれる値を持つかどうかを判断します
    ''' </summary>
    ''' <param name="objInfo">比較する CWinsServerList オブジェクト</param>
    ''' <returns>含まれる値を設定しており、等しい値の場合に true。それ以外の場合は false</returns>
    Public Overloads Function Equals(ByVal objInfo As CWinsServerList) As Boolean
        If objInfo Is Nothing Then Return False
        If objInfo.Count <> Me.Count Then Return False
        For i As Integer = 0 To Me.Count - 1
            ' Entries are compared position by position: for lists [A, B] and [B, A] of equal
            ' count, the loop returns False at i = 0.
            If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' インデックスが一致するWinsサーバー情報を取得します
    ''' </summary>
    Public Function GetItemByIndex(ByVal _Index As String) As CWinsServer
        For i As Integer = 0 To Me.Count - 1
            ' Returns the stored entry itself, not a copy. When several entries share the same
            ' Index, the first match wins, and no match gives Nothing.
            If Me.Item(i).Index = _Index Then
                Return Me.Item(i)
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' 優先度が一致するWinsサーバー情報を取得します
    ''' </summary>
    Public Function GetItemByPriority(ByVal _Priority As String) As CWinsServer
        For i As Integer = 0 To Me.Count - 1
            If Me.Item(i).Priority = _Priority Then
                Return Me.Item(i)
            End If
        Next
        Return Nothing
    End Function
#End Region

End Class
End Namespace
