' A typed list of authentication user entries built on CollectionBase, whose protected List does
' the storage. The typed Item indexer and Add give XmlSerializer the element type it needs to
' write and rebuild the list. Copy fills a new list with each entry's own copy in the same order.
' Equals compares two lists position by position using each entry's field-by-field Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' 認証ユーザーのリストを保持するクラス
    ''' </summary>
    <XmlType(TypeName:="AuthenticationUserList")> _
    Public Class CAuthenticationUserList
        Inherits CollectionBase

#Region " Constructor "

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            '何もしない
        End Sub

#End Region

#Region " Public Methods "

        ''' <summary>
        ''' indexで指定した位置のオブジェクトを取得・設定する
        ''' </summary>
        ''' <param name="index"></param>
        ''' <value></value>
        ''' <returns></returns>
        Default Public Overloads Property Item(ByVal index As Integer) As CAuthenticationUser
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from the
                ' underlying list.
                Item = CType(List(index), CAuthenticationUser)
                Return Item
            End Get
            Set(ByVal Value As CAuthenticationUser)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' リストの最後にオブジェクトを追加する
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks>追加した位置を返す</remarks>
        Public Overloads Function Add(ByVal value As CAuthenticationUser) As Integer
            ' Returns the 0-based position where the entry landed, which is the Count before the
            ' call; Nothing is rejected by CollectionBase's default validation with
            ' ArgumentNullException.
            Add = List.Add(value)
        End Function

        ''' <summary>
        ''' リストの中で指定したオブジェクトに等しいオブジェクトがある位置を返す
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        Public Overloads Function IndexOf(ByVal value As CAuthenticationUser) As Integer
            ' List matching uses Object.Equals, which CAuthenticationUser does not override, so
            ' IndexOf finds only the same instance: an entry with equal fields but a different
            ' reference gives -1.
            IndexOf = List.IndexOf(value)
        End Function

        ''' <summary>
        ''' リストの指定した位置に要素を挿入する
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        Public Overloads Sub Insert(ByVal index As Integer, ByVal value As CAuthenticationUser)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' リストから指定したオブジェクトと等しい最初の要素を削除する
        ''' </summary>
        ''' <param name="value"></param>
        Public Overloads Sub Remove(ByVal value As CAuthenticationUser)
            ' Matches by reference in the same way as IndexOf, so passing a copy of an entry does
            ' not remove the original.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' リストの中に指定したオブジェクトに等しいものがあるか調べる
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        Public Overloads Function Contains(ByVal value As CAuthenticationUser) As Boolean
            ' Also reference-based: a Copy of an entry is not reported as contained in the list it
            ' came from.
            Contains = List.Contains(value)
        End Function

        ''' <summary>
        ''' クラスのコピーを作成する
        ''' </summary>
        Public Function Copy() As CAuthenticationUserList

            Dim cpy As New CAuthenticationUserList

            ' For an empty list Count - 1 is -1, the loop body never runs and an empty list is
            ' returned.
            For i = 0 To Count - 1
                ' Each entry is copied rather than shared, so editing an entry in the copy leaves
                ' this list's entry unchanged.
                cpy.Add(Me.Item(i).Copy)
            Next

            Copy = cpy

        End Function

        ''' <summary>
        ''' 指定されたクラスの内容と等価であるかを返す
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAuthenticationUserList) As Boolean

            ' A Nothing argument returns False instead of throwing.
            If objInfo Is Nothing Then
                Return False
            End If

            ' Lists of different length are unequal without any entry being compared.
            If objInfo.Count <> Count Then
                Return False
            End If

            For i = 0 To Count - 1
                ' Pairs entries by position, so lists holding [A, B] and [B, A] compare unequal
                ' even though they contain the same entries.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next

            ' Two empty lists reach this point directly and compare equal.
            Return True

        End Function

#End Region

    End Class
End Namespace
