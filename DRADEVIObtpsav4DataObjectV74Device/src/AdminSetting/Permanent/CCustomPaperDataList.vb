Option Explicit On

Namespace AdminSetting.Permanent
    ''' <summary>
    '''   カスタムサイズの設定リスト
    ''' </summary>
    Public Class CCustomPaperDataList


#Region " Collection "
        Inherits CollectionBase

#Region " プロパティ "

        ''' <summary>
        '''     インデクサー
        ''' </summary>
        ''' <param name="index">インデクス</param>
        ''' <returns>設定されているCCustomPaperData情報．</returns>
        Public Default Property Item(ByVal index As Integer) As CCustomPaperData
            Get
                ' DirectCast expects every stored item to be a CCustomPaperData, which is the only
                ' type the typed Add and Insert accept.
                Return DirectCast(MyBase.List.Item(index), CCustomPaperData)
            End Get
            Set(ByVal Value As CCustomPaperData)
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
        Public Function Add(ByVal value As CCustomPaperData) As Integer
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        '''     オブジェクトのリスト内の位置を検索する
        ''' </summary>
        ''' <param name="value">検索するオブジェクト</param>
        ''' <returns>検索されたオブジェクト(0 から始まるインデックス)</returns>
        Public Function IndexOf(ByVal value As CCustomPaperData) As Integer
            Return MyBase.List.IndexOf(value)
        End Function

        ''' <summary>
        '''     指定されたインデックスにオブジェクトを挿入する
        ''' </summary>
        ''' <param name="index">挿入位置</param>
        ''' <param name="value">挿入するオブジェクト</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CCustomPaperData)
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        '''     オブジェクトをリストから削除する
        ''' </summary>
        ''' <param name="value">削除するオブジェクト</param>
        Public Sub Remove(ByVal value As CCustomPaperData)
            ' Matching is by instance, because Object.Equals is not overridden. A missing instance
            ' makes CollectionBase throw ArgumentException.
            MyBase.List.Remove(value)
        End Sub

        ''' <summary>
        '''     オブジェクトがリストの中に含まれるかかを検証する
        ''' </summary>
        ''' <param name="value">検索されるオブジェクト</param>
        ''' <returns>指定されたオブジェクトがリストの中にあるか否か</returns>
        Public Function Contains(ByVal value As CCustomPaperData) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        '''<summary>
        ''' このオブジェクトの内容を別のオブジェクトにコピーする.
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        Public Function Copy() As CCustomPaperDataList
            Dim objInfo As New CCustomPaperDataList

            ' Items are copied one by one, so the new list is independent of this one.
            For i As Integer = 0 To Me.Count - 1
                objInfo.Add(Me(i).Copy)
            Next

            Return objInfo
        End Function

        '''<summary>
        ''' プロパティ比較
        ''' </summary>
        ''' <returns>プロパティが一致するか否か</returns>
        Public Overloads Function Equals(ByVal objInfo As CCustomPaperDataList) As Boolean

            If objInfo Is Nothing Then Return False
            ' Differing counts return False before any item is compared. Items are then compared
            ' by position, so order matters.
            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next

            Return True
        End Function

#End Region
#End Region
    End Class

End Namespace
