Namespace Address.Parameter
''' <summary>
''' プログラムページ名称のリストを扱う
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV515s.Device.Address.Parameter")> _
Public Class CProgramPageNameList
    Inherits System.Collections.CollectionBase

#Region "コンストラクタ・デストラクタ"

    ''' <summary>
    ''' デフォルトコンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

    End Sub

#End Region

#Region "プロパティ"

    ''' <summary>
    ''' CProgramPageName
    ''' </summary>
    ''' <param name="index"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default Public Property Item(ByVal index As Integer) As CProgramPageName
        Get
            Return CType(Me.List(index), CProgramPageName)
        End Get
        Set(ByVal Value As CProgramPageName)
            Me.List(index) = Value
        End Set
    End Property

#End Region

#Region "メソッド"

    ''' <summary>
    ''' 追加
    ''' </summary>
    ''' <param name="value">CProgramPageName</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Add(ByVal value As CProgramPageName) As Integer
        ' CollectionBase rejects Nothing with ArgumentNullException. The return value is the new
        ' entry's position.
        Return (Me.List.Add(value))
    End Function

    ''' <summary>
    ''' すでにリストにあるかを返します。
    ''' </summary>
    ''' <param name="value">CProgramPageName</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IndexOf(ByVal value As CProgramPageName) As Integer
        ' CProgramPageName overloads Equals without overriding Equals(Object). So IndexOf,
        ' Contains and Remove match the same instance only, never an entry with equal content.
        Return (Me.List.IndexOf(value))
    End Function

    ''' <summary>
    ''' 指定の箇所にCProgramPageNameを挿入するメソッド
    ''' </summary>
    ''' <param name="index"></param>
    ''' <param name="value">CProgramPageName</param>
    ''' <remarks></remarks>
    Public Sub Insert(ByVal index As Integer, ByVal value As CProgramPageName)
        Me.List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' CProgramPageNameを削除するメソッド
    ''' </summary>
    ''' <param name="value">CProgramPageName</param>
    ''' <remarks></remarks>
    Public Sub Remove(ByVal value As CProgramPageName)
        ' CollectionBase throws ArgumentException when the instance is not in the list.
        Me.List.Remove(value)
    End Sub

    ''' <summary>
    ''' CProgramPageNameが含まれているかを返します。
    ''' </summary>
    ''' <param name="value">CProgramPageName</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Contains(ByVal value As CProgramPageName) As Boolean
        Return (Me.List.Contains(value))
    End Function

    ''' <summary>
    ''' 内容をコピーする
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CProgramPageNameList
        Dim RetInfo As New CProgramPageNameList
        Dim i As Integer

        For i = 0 To Me.Count - 1
            ' Each entry is copied in order, so the new list shares no entries with this one.
            RetInfo.Add(Me(i).Copy)
        Next

        Return RetInfo
    End Function

    ''' <summary>
    ''' オブジェクトの値を比較する
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CProgramPageNameList) As Boolean

        If objInfo Is Nothing Then Return False
        ' Lists of different length never match. Two empty lists are equal.
        If objInfo.Count <> Count Then Return False
        Dim i As Integer
        For i = 0 To Me.Count - 1
            ' Order matters: entries are compared by position using the entry's own rules, which
            ' ignore EditFlag.
            If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
        Next

        Return True

    End Function
    ''' <summary>
    ''' エラーフラグあり
    ''' </summary>
    ''' <returns>True=エラーフラグあり</returns>
    ''' <remarks></remarks>
    Public Function IsError() As Boolean
        Dim i As Integer = 0
        For i = 0 To Me.Count - 1
            ' This stops at the first entry in error. An empty list returns False.
            If Me.Item(i).IsError Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' 編集フラグあり
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsEdited() As Boolean
        Dim i As Integer = 0
        For i = 0 To Me.Count - 1
            If Me.Item(i).IsEdited Then Return True
        Next
        Return False
    End Function

#End Region

End Class
End Namespace
