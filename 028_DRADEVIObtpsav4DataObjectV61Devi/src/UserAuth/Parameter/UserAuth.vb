' Holds an ordered list of CUserReferLicenceGroup items behind typed wrappers over
' CollectionBase's List, and XML serialization sees it under the type name ReferGroupList.
' SetDefault fills it with default groups, Copy and Equals work item by item through each group's
' own Copy and Equals, and GetItemByIndex looks a group up by its ReferGroupNo rather than by its
' position in the list.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>
    ''' 検索連携を扱うライセンスグループのコレクション
    ''' </summary>
    <XmlType("ReferGroupList")>
    Public Class CUserReferGroupCollection
        Inherits CollectionBase

        ''' <summary>
        ''' Number of default groups that SetDefault appends; Add and Insert here do not check it.
        ''' </summary>
        Public Const MAX_COUNT As Integer = 20

        Default Public Property Item(ByVal index As Integer) As CUserReferLicenceGroup
            Get
                Return (DirectCast((Me.List(index)), CUserReferLicenceGroup))
            End Get
            Set(ByVal Value As CUserReferLicenceGroup)
                Me.List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CUserReferLicenceGroup) As Integer
            Return Me.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CUserReferLicenceGroup) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CUserReferLicenceGroup)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CUserReferLicenceGroup)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CUserReferLicenceGroup) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' Builds a deep copy by cloning each group through its own Copy, in the same order, so
        ''' changing a group in the result leaves this collection untouched; an empty collection
        ''' yields an empty one.
        ''' </summary>
        Public Function Copy() As CUserReferGroupCollection
            Dim objInfo As New CUserReferGroupCollection
            For i As Integer = 0 To Me.Count - 1
                objInfo.Add(Me.Item(i).Copy)
            Next
            Return objInfo
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CUserReferGroupCollection) As Boolean
            ' Nothing or a different Count returns False before any item is touched. After that,
            ' groups are compared pairwise by position, so the same groups in a different order
            ' count as different.
            If objInfo Is Nothing Then Return False
            If Not objInfo.Count = Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' デフォルトを設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Runs 20 times (1 To MAX_COUNT) and keeps any existing items, so only an empty
            ' collection ends with exactly MAX_COUNT groups.
            For i As Integer = 1 To MAX_COUNT
                Dim objReferLicenceGroup As New CUserReferLicenceGroup
                With objReferLicenceGroup
                    .SetDefault()
                End With
                Me.Add(objReferLicenceGroup)
            Next
        End Sub

        ''' <summary>
        ''' Indexの一致するアイテムを取り出す
        ''' </summary>
        ''' <param name="_Index"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetItemByIndex(ByVal _Index As String) As CUserReferLicenceGroup
            ' Linear scan that returns the first group whose ReferGroupNo matches _Index, or
            ' Nothing when none does; the list position plays no part in the match.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).ReferGroupNo = _Index Then
                    Return Me.Item(i)
                End If
            Next
            Return Nothing
        End Function

    End Class
End Namespace

