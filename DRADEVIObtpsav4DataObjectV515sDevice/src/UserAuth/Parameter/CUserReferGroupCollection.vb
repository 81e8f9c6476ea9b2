' Holds a user's reference licence groups as a typed list of CUserReferLicenceGroup entries that
' the XML serializer reads and writes. SetDefault fills it with MAX_COUNT default groups. Copy and
' Equals work entry by entry through each group's own Copy and Equals, and GetItemByIndex looks a
' group up by its ReferGroupNo.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

#Region "UserReferLicenceGroup[]"
    ''' <summary>
    ''' ReferLicenceGroupのコレクションのクラス
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' [WZYF01058] 2007.12.06
    '''    TM置き換えによる動作確認対応
    ''' </history>
    <XmlType(Namespace:="DataObjectV515s.Device.UserAuth.Parameter")> _
    Public Class CUserReferGroupCollection
        Inherits CollectionBase

        ''' <summary>
        ''' The number of entries SetDefault appends; Add and Insert do not check it.
        ''' </summary>
        Public Const MAX_COUNT As Integer = 20


#Region "Property"
        Public Default Property Item(ByVal index As Integer) As CUserReferLicenceGroup
            Get
                Return CType(List(index), CUserReferLicenceGroup)
            End Get
            Set(ByVal Value As CUserReferLicenceGroup)
                List(index) = Value
            End Set
        End Property

#End Region

#Region "MethodList"
        ' 引数 : ユーザー単位の所属グループ情報.
        ' 機能 : コレクションに引数の値を追加する.
        ' 戻り値 : インデックス位置.
        Public Function Add(ByVal value As CUserReferLicenceGroup) As Integer
            Return List.Add(value)
        End Function

        ' 引数 : ユーザー単位の所属グループ情報.
        ' 機能 : 引数の値のインデックス位置を返す.
        ' 戻り値 : インデックス位置.
        Public Function IndexOf(ByVal value As CUserReferLicenceGroup) As Integer
            Return List.IndexOf(value)
        End Function

        ' 引数 : コレクションへの挿入位置.
        'ユーザー単位の所属グループ情報.
        ' 機能 : コレクションへ引数の値をあらかじめ指定された位置にインデックス位置に挿入する.
        ' 戻り値 : ユーザー単位の所属グループ情報.
        Public Sub Insert(ByVal index As Integer, ByVal value As CUserReferLicenceGroup)
            List.Insert(index, value)
        End Sub

        ' 引数 : ユーザー単位の所属グループ情報.
        ' 機能 : コレクションから引数の値を削除する.
        ' 戻り値 : ユーザー単位の所属グループ情報.
        Public Sub Remove(ByVal value As CUserReferLicenceGroup)
            List.Remove(value)
        End Sub

        ' 引数 : ユーザー単位の所属グループ情報.
        ' 機能 : 引数の値がコレクションに存在しているかを検索する.
        ' 戻り値 : ユーザー単位の所属グループ情報.
        Public Function Contains(ByVal value As CUserReferLicenceGroup) As Boolean
            Return List.Contains(value)
        End Function

#End Region

#Region "Copy"
        Public Function Copy() As CUserReferGroupCollection
            Dim objInfo As New CUserReferGroupCollection
            ' Each entry is copied through its own Copy, so the result holds new group objects. A
            ' Nothing entry raises NullReferenceException.
            For ind As Integer = 0 To Me.Count - 1
                objInfo.Add(Me.Item(ind).Copy())
            Next
            Return objInfo
        End Function

#End Region

#Region "Equals"
        ' objInfo と中身が等しければ True を返す
        Public Function Equals(ByVal objInfo As CUserReferGroupCollection) As Boolean
            If objInfo Is Nothing Then Return False
            ' Count is checked first, so the loop never indexes past the shorter list. Entries are
            ' then compared by position, so order matters.
            If objInfo.Count <> Me.Count Then Return False
            For ind As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(ind).Equals(Me.Item(ind)) Then Return False
            Next
            Return True
        End Function

#End Region

#Region "Default"
        Public Sub SetDefault()
            ' Appends 20 defaulted groups without clearing the list first, so calling it on a list
            ' that already holds 3 groups leaves 23.
            For ind As Integer = 1 To MAX_COUNT
                Dim objInfo As New CUserReferLicenceGroup()
                objInfo.SetDefault()
                Me.Add(objInfo)
            Next
        End Sub

#End Region

#Region "Tools"
        Public Function GetItemByIndex(ByVal _Index As String) As CUserReferLicenceGroup
            ' A linear scan that returns the first group whose ReferGroupNo equals the argument.
            ' It returns Nothing when no group matches or the list is empty.
            For Ind As Integer = 0 To Me.Count - 1
                If Me.Item(Ind).ReferGroupNo = _Index Then
                    Return Me.Item(Ind)
                End If
            Next
            Return Nothing
        End Function
#End Region

    End Class
#End Region

End Namespace
