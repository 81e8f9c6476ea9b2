Imports System.Xml.Serialization
Namespace AdminSetting.Network
''' <summary>
''' ユーザー設定情報リストクラス
''' </summary>
''' <remarks></remarks>
<XmlType(TypeName:="UserList")> _
Public Class CUserList
    Inherits CollectionBase

    ''' <summary>
    ''' インデクサ
    ''' </summary>
    ''' <param name="index">リストのインデックス</param>
    ''' <value>ユーザー設定情報リスト格納データ</value>
    ''' <returns>ユーザー設定情報リスト格納データ</returns>
    ''' <remarks></remarks>
    Default Public Property Item(ByVal index As Integer) As Parameter.CSnmpUser
        Get
            ' Add, Insert and this setter accept only CSnmpUser, so the cast holds. An index
            ' outside 0 to Count-1 raises ArgumentOutOfRangeException.
            Return CType(List.Item(index), Parameter.CSnmpUser)
        End Get
        Set(ByVal Value As Parameter.CSnmpUser)
            List.Item(index) = Value
        End Set
    End Property

    ''' <summary>
    ''' リストに値を追加する
    ''' </summary>
    ''' <param name="value">追加する値</param>
    ''' <returns>追加したインデックス</returns>
    ''' <remarks>指定した値をリストの末尾に追加します。</remarks>
    Public Function Add(ByVal value As Parameter.CSnmpUser) As Integer
        Return List.Add(value)
    End Function

    ''' <summary>
    ''' リスト中の値を検索して、そのインデックスを返す
    ''' </summary>
    ''' <param name="value">検索する値</param>
    ''' <returns>見付かったインデックス</returns>
    ''' <remarks>見付からなければ-1を返します。</remarks>
    Public Function IndexOf(ByVal value As Parameter.CSnmpUser) As Integer
        Return List.IndexOf(value)

    End Function

    ''' <summary>
    ''' 指定したインデックスに値を挿入する
    ''' </summary>
    ''' <param name="index">挿入するインデックス</param>
    ''' <param name="value">挿入する値</param>
    ''' <remarks>指定したインデックスを含め、それ以降に格納されていたデータは、
    ''' １つ後ろのインデックスに移動します。</remarks>
    Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CSnmpUser)
        List.Insert(index, value)

    End Sub

    ''' <summary>
    ''' リストから指定した値を削除する
    ''' </summary>
    ''' <param name="value">削除する値</param>
    ''' <remarks>同じ値が複数あった時は、最も前のものが削除されます。</remarks>
    Public Sub Remove(ByVal value As Parameter.CSnmpUser)
        List.Remove(value)

    End Sub

    ''' <summary>
    ''' リスト中に指定した値があるかどうか調べる
    ''' </summary>
    ''' <param name="value">検索する値</param>
    ''' <returns>見付かった時はTrue、見付からなかった時はFalse</returns>
    ''' <remarks></remarks>
    Public Function Contains(ByVal value As Parameter.CSnmpUser) As Boolean
        Return List.Contains(value)

    End Function

    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <returns>コピー後のユーザー設定情報リスト</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CUserList
        Dim Clone As New CUserList

        With Clone
            Dim idx As Integer

            ' A Count of 0 gives an empty clone. Each item goes through CSnmpUser.Copy, and order
            ' is kept.
            For idx = 0 To Me.Count - 1
                .Add(Me(idx).Copy)
            Next idx
        End With

        Return Clone
    End Function

    ''' <summary>
    ''' 設定情報の比較を行う。
    ''' </summary>
    ''' <param name="objInfo">比較対象のインスタンス</param>
    ''' <returns>True:一致、False:不一致</returns>
    ''' <remarks></remarks>
    Public Shadows Function Equals(ByVal objInfo As CUserList) As Boolean
        Dim idx As Integer

        ' Nothing gives False here instead of an exception.
        If objInfo Is Nothing Then Return False
        If objInfo.Count <> Me.Count Then Return False
        ' Order matters: [ReadOnly, ReadWrite] against [ReadWrite, ReadOnly] returns False even
        ' though the same users are present.
        For idx = 0 To Me.Count - 1
            If objInfo(idx).Equals(Me(idx)) = False Then Return False
        Next idx

        Return True

    End Function

    ''' <summary>
    ''' アクセスタイプの設定情報を取得
    ''' </summary>
    ''' <param name="_AccessType"></param>
    ''' <returns>Item</returns>
    ''' <remarks>パラメータ _AccessType で指定した文字列を含むインデックス(index)を持つコレクションを返す。</remarks>
    Public Function GetItemByAccessType(ByVal _AccessType As String) As Parameter.CSnmpUser
        Dim i As Integer

        For i = 0 To (Me.Count - 1)
            ' The first entry whose AccessType matches is returned, so a later duplicate is never
            ' reached. Nothing is returned when no entry matches.
            If Me(i).AccessType = _AccessType Then
                Return Me(i)
            End If
        Next

        Return Nothing

    End Function

    ''' <summary>
    ''' アクセスタイプのインデックスを取得
    ''' </summary>
    ''' <param name="_AccessType"></param>
    ''' <returns>Integer</returns>
    ''' <remarks>パラメータ _AccessType で指定した文字列を含むキーのインデックス(index)を返す。</remarks>
    Public Function GetIndexByAccessTypeIndex(ByVal _AccessType As String) As Integer
        Dim i As Integer

        For i = 0 To (Me.Count - 1)
            If Me(i).AccessType = _AccessType Then
                Return i
            End If
        Next

        Return -1

    End Function

    ''' <summary>
    ''' 最低１つパスワードが入っているかのチェック
    ''' </summary>
    ''' <returns>Boolean</returns>
    ''' <remarks>最低１つパスワードが入っていれば True を返します。</remarks>
    Public Function IsSetPassword() As Boolean
        Dim lObjItem As Parameter.CSnmpUser

        ' ReadWrite is checked before ReadOnly, and either entry with an auth or privacy password
        ' enabled gives True. A missing entry is skipped.
        lObjItem = GetItemByAccessType("ReadWrite")
        If lObjItem IsNot Nothing AndAlso (lObjItem.IsEnableAuthPassword Or lObjItem.IsEnablePrivacyPassword) Then
            Return True
        End If

        lObjItem = GetItemByAccessType("ReadOnly")
        If lObjItem IsNot Nothing AndAlso (lObjItem.IsEnableAuthPassword Or lObjItem.IsEnablePrivacyPassword) Then
            Return True
        End If

        Return False
    End Function

End Class
End Namespace
