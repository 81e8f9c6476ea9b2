' A typed list of authentication server entries built on CollectionBase, where each member casts
' to and from the inner untyped List. Copy and Equals work element by element through each entry's
' own Copy and Equals. IsError and IsEdited report whether any single entry is in that state, and
' an empty list gives False for both.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' 認証システム連携サーバー情報 オブジェクト一覧クラス
    ''' </summary>
    <XmlType(TypeName:="AuthenticationServerInfoList")> _
    Public Class CAuthenticationServerInfoList
        Inherits CollectionBase

        Public Shadows Function Add(ByVal value As CAuthenticationServerInfo) As Integer
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains go through the inner list, which uses Object.Equals. The
        ''' entry's Equals that takes a CAuthenticationServerInfo is an overload, not an override,
        ''' so these methods find an entry only by reference.
        ''' </summary>
        Public Shadows Function IndexOf(ByVal value As CAuthenticationServerInfo) As Integer
            Return MyBase.List.IndexOf(value)
        End Function

        Public Shadows Sub Insert(ByVal index As Integer, ByVal value As CAuthenticationServerInfo)
            MyBase.List.Insert(index, value)
        End Sub

        Public Shadows Sub Remove(ByVal value As CAuthenticationServerInfo)
            MyBase.List.Remove(value)
        End Sub

        Public Shadows Function Contains(ByVal value As CAuthenticationServerInfo) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        Default Public Shadows Property Item(ByVal index As Integer) As CAuthenticationServerInfo
            Get
                Return CType(MyBase.List(index), CAuthenticationServerInfo)
            End Get
            Set(ByVal Value As CAuthenticationServerInfo)
                MyBase.List(index) = Value
            End Set
        End Property

#Region "Copy"
        ''' <summary>
        ''' 全てのデータをコピーします
        ''' </summary>
        Public Function Copy() As CAuthenticationServerInfoList
            ' Each element is copied with its own Copy, so the new list holds none of this list's
            ' entry objects.
            Dim lstRet As New CAuthenticationServerInfoList
            For i As Integer = 0 To Me.Count - 1
                lstRet.Add(Me.Item(i).Copy())
            Next
            Return lstRet
        End Function
#End Region


        ''' <summary>
        ''' データ彼比較
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAuthenticationServerInfoList) As Boolean
            ' Order matters: two lists holding equal entries in a different order compare unequal.
            ' The entries' EditFlag values play no part in the comparison.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Me.Count - 1
                If Not (objInfo.Item(i).Equals(Me.Item(i))) Then Return False
            Next

            Return True
        End Function

        ''' <summary>
        ''' エラーがあるか確認します
        ''' </summary>
        Public Function IsError() As Boolean
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsError Then Return True
            Next

            Return False
        End Function

        ''' <summary>
        ''' データが編集されているか確認します。
        ''' </summary>
        Public Function IsEdited() As Boolean
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsEdited Then Return True
            Next
            Return False
        End Function

    End Class

End Namespace
