' Keeps an ordered, typed list of CCommunity entries on top of CollectionBase, marked for the
' XmlSerializer as a CommunityList type, so callers get CCommunity back without casting. Add,
' Insert, Remove, IndexOf and Contains pass straight to the base List and its validation. Copy
' builds a new list from each entry's own Copy. Equals walks both lists position by position.
' GetItemByAccessRight returns the first entry whose AccessRight matches.
Option Explicit On
Option Strict On
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(TypeName:="CommunityList")> _
    Public Class CCommunityList
        Inherits System.Collections.CollectionBase

#Region "Constructor"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

#End Region

#Region "Method"

        ''' <summary>
        ''' Item(Index)
        ''' </summary>
        ''' <param name="index"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CCommunity
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from the base
                ' list.
                Return CType(List(index), CCommunity)
            End Get
            Set(ByVal value As CCommunity)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' 追加
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CCommunity) As Integer
            ' Returns the zero-based position of the new entry, which equals Count before the
            ' call; the base list's default validation rejects Nothing with ArgumentNullException.
            Add = List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CCommunity) As Integer
            IndexOf = List.IndexOf(value)
        End Function

        ''' <summary>
        ''' 挿入
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CCommunity)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 削除
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CCommunity)
            ' The base list throws ArgumentException when the entry is not in the list, so check
            ' Contains first when absence is possible.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 含む場合、True 
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CCommunity) As Boolean
            Contains = List.Contains(value)
        End Function

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCommunityList
            Dim objNew As New CCommunityList

            ' An empty list skips the loop and yields an empty copy; order is kept because entries
            ' are added in index order.
            For intLoopCnt As Integer = 0 To (Count - 1)
                objNew.Add(Me.Item(intLoopCnt).Copy())
            Next

            Return objNew
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CCommunityList) As Boolean
            If (objInfo Is Nothing) Then
                Return False
            End If

            If (objInfo.Count <> Me.Count) Then
                Return False
            End If

            ' Order matters: the same entries in a different order compare unequal, e.g. [A, B]
            ' against [B, A] fails at index 0.
            For intLoopCnt As Integer = 0 To (Count - 1)
                If (Not (objInfo.Item(intLoopCnt).Equals(Me.Item(intLoopCnt)))) Then
                    Return False
                End If
            Next

            Return True
        End Function

        ''' <summary>
        ''' 指定したアクセス権の情報を取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetItemByAccessRight(ByVal _AccessRight As String) As CCommunity

            Dim intLoopCnt As Integer

            ' Linear scan returning the first match, so when two entries share an access right
            ' only the lower-indexed one is ever returned; Nothing means no entry matched.
            For intLoopCnt = 0 To (Me.Count - 1)
                If (Me.Item(intLoopCnt).AccessRight = _AccessRight) Then
                    Return Me.Item(intLoopCnt)
                End If
            Next
            Return Nothing

        End Function

#End Region
    End Class
End Namespace
