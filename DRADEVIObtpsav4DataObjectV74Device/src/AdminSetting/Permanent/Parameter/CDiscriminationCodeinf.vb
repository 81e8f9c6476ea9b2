Option Explicit On

Namespace AdminSetting.Permanent.Parameter


    ''' <summary>
    '''   デバイス識別コードの設定を提供する。
    ''' </summary>
    Public Class CDiscriminationCodeinf

#Region "Private 変数"
        '<summary>識別符号
        Private myDiscriminationCode As String = ""        ''ADD 2011/05/20

#End Region

#Region "デバイス識別コード"
        ''' <summary>識別符号</summary>
        Public Property DiscriminationCode() As String
            Get
                ' Empty by default. The code is compared as exact text.
                Return myDiscriminationCode
            End Get
            Set(ByVal Value As String)
                myDiscriminationCode = Value
            End Set
        End Property
#End Region

#Region " コンストラクタとデストラクタ "
        ''' <summary>
        '''     初期化
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region " メソッド "

        ''' <summary>
        '''     このオブジェクトの内容を別のオブジェクトにコピーする
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        Public Function Copy() As CDiscriminationCodeinf

            Dim objInfo As New CDiscriminationCodeinf

            With objInfo
                .DiscriminationCode = DiscriminationCode
            End With

            Return objInfo
        End Function

        ''' <summary>
        '''     プロパティ比較
        ''' </summary>
        ''' <returns>プロパティが一致するか否か</returns>
        Public Overloads Function Equals(ByVal objInfo As CDiscriminationCodeinf) As Boolean

            ' objInfo must not be Nothing, and neither code may be Nothing. The comparison is
            ' ordinal and case-sensitive.
            With objInfo
                If Me.DiscriminationCode.Equals(.DiscriminationCode) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region

    End Class


    ''' <summary>
    '''   デバイス識別コードの設定リストを提供する
    ''' </summary>
    Public Class CDiscriminationCodeList
        Inherits CollectionBase

#Region " プロパティ "

        ''' <summary>
        '''     インデクサー
        ''' </summary>
        ''' <param name="index">インデクス</param>
        ''' <returns>設定されているCDiscriminationCodeinf情報．</returns>
        Public Default Property Item(ByVal index As Integer) As CDiscriminationCodeinf
            Get
                Return DirectCast(MyBase.List.Item(index), CDiscriminationCodeinf)
            End Get
            Set(ByVal Value As CDiscriminationCodeinf)
                MyBase.List(index) = Value
            End Set
        End Property

#End Region

#Region " メソッド "

        ''' <summary>
        '''     オブジェクトをリストに追加する
        ''' </summary>
        ''' <param name="value">追加するオブジェクト</param>
        ''' <returns>追加した位置(0 から始まるインデックス)</returns>
        Public Function Add(ByVal value As CDiscriminationCodeinf) As Integer
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        '''     オブジェクトのリスト内の位置を検索する
        ''' </summary>
        ''' <param name="value">検索するオブジェクト</param>
        ''' <returns>検索されたオブジェクト(0 から始まるインデックス)</returns>
        Public Function IndexOf(ByVal value As CDiscriminationCodeinf) As Integer
            Return MyBase.List.IndexOf(value)
        End Function

        ''' <summary>
        '''     指定されたインデックスにオブジェクトを挿入する
        ''' </summary>
        ''' <param name="index">挿入位置</param>
        ''' <param name="value">挿入するオブジェクト</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CDiscriminationCodeinf)
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        '''     オブジェクトをリストから削除する
        ''' </summary>
        ''' <param name="value">削除するオブジェクト</param>
        Public Sub Remove(ByVal value As CDiscriminationCodeinf)
            ' Matches by instance. An equal but separate object is not found, and CollectionBase
            ' then throws ArgumentException.
            MyBase.List.Remove(value)
        End Sub

        ''' <summary>
        '''     オブジェクトがリストの中に含まれるかかを検証する
        ''' </summary>
        ''' <param name="value">検索されるオブジェクト</param>
        ''' <returns>指定されたオブジェクトがリストの中にあるか否か</returns>
        Public Function Contains(ByVal value As CDiscriminationCodeinf) As Boolean
            ' Also matches by instance, not by code text.
            Return MyBase.List.Contains(value)
        End Function

        '''<summary>
        ''' このオブジェクトの内容を別のオブジェクトにコピーする.
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        Public Function Copy() As CDiscriminationCodeList
            Dim objInfo As New CDiscriminationCodeList

            ' Items are copied, so the new list shares no item objects with this one.
            For i As Integer = 0 To Me.Count - 1
                objInfo.Add(Me(i).Copy)
            Next

            Return objInfo
        End Function

        '''<summary>
        ''' プロパティ比較
        ''' </summary>
        ''' <returns>プロパティが一致するか否か</returns>
        Public Overloads Function Equals(ByVal objInfo As CDiscriminationCodeList) As Boolean

            If objInfo Is Nothing Then Return False
            ' Differing counts return False at once. Otherwise items are compared by position, so
            ' the same codes in another order are unequal.
            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Me.Count - 1
                ' A Nothing item in either list makes this throw a NullReferenceException.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next

            Return True
        End Function

#End Region

    End Class

End Namespace
