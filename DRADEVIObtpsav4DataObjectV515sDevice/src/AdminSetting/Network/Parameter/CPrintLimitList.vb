Imports System.Xml.Serialization
Namespace AdminSetting.Network.Parameter
    ''' <summary>
    '''Network/Mail/MailReceive
    '''Parameterの定義(PermissionAddressList)
    ''' </summary>
    <XmlTypeAttribute(TypeName:="PermissionAddressList")> _
    Public Class CPrintLimitList
        Inherits System.Collections.CollectionBase
#Region "Method"
        '-----------------------------------------------------------------------
        '機能: コンストラクタ
        '引数: なし
        '戻値: なし
        '備考: 
        '-----------------------------------------------------------------------
        Public Sub New()
            MyBase.New()
        End Sub
        '-----------------------------------------------------------------------
        '機能: インデクサ
        '引数: index
        '戻値: CPrintLimit
        '備考: 
        '-----------------------------------------------------------------------
        <XmlElement(ElementName:="PermissionAddress")> _
        Default Public Property Item(ByVal index As Integer) As CPrintLimit
            Get
                Return CType(Me.List(index), CPrintLimit)
            End Get
            Set(ByVal value As CPrintLimit)
                Me.List(index) = value
            End Set
        End Property
        '-----------------------------------------------------------------------
        '機能: add 
        '引数: CPrintLimit
        '戻値: index
        '備考: 
        '-----------------------------------------------------------------------
        Public Function Add(ByVal value As CPrintLimit) As Integer
            ' Nothing is rejected with ArgumentNullException here, in Insert and in the Item
            ' setter, so Copy and Equals never meet a Nothing item. The return value is the new
            ' item's position.
            Return Me.List.Add(value)
        End Function
        '-----------------------------------------------------------------------
        '機能: インデックス検索メソッド 
        '引数: CPrintLimit
        '戻値: index
        '備考: 
        '-----------------------------------------------------------------------
        Public Function IndexOf(ByVal value As CPrintLimit) As Integer
            ' IndexOf, Remove and Contains use Object.Equals on the stored items. A field-equal
            ' copy is found only if CPrintLimit overrides that method.
            Return Me.List.IndexOf(value)
        End Function
        '-----------------------------------------------------------------------
        '機能: インサートメソッド
        '引数: CPrintLimit
        '戻値: 
        '備考: 
        '-----------------------------------------------------------------------
        Public Sub Insert(ByVal index As Integer, ByVal value As CPrintLimit)
            Me.List.Insert(index, value)
        End Sub
        '-----------------------------------------------------------------------
        '機能: 指定したオブジェクトの削除
        '引数: CPrintLimit
        '戻値: 
        '備考: 
        '-----------------------------------------------------------------------
        Public Sub Remove(ByVal value As CPrintLimit)
            ' Throws ArgumentException when value is not in the list.
            Me.List.Remove(value)
        End Sub
        '-----------------------------------------------------------------------
        '機能: 指定したオブジェクトが格納されているか確認 
        '引数: CPrintLimit
        '戻値: true or false
        '備考: 
        '-----------------------------------------------------------------------
        Public Function Contains(ByVal value As CPrintLimit) As Boolean
            Return Me.List.Contains(value)
        End Function
        '-----------------------------------------------------------------------
        '機能: コピー 
        '引数: 
        '戻値: CPrintLimitList
        '備考: 
        '-----------------------------------------------------------------------
        Public Function Copy() As CPrintLimitList
            Dim _cPrintLimitList As New CPrintLimitList
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Per-item Copy keeps the order and gives the new list its own entries.
                _cPrintLimitList.Add(Me.Item(i).Copy)
            Next
            Return _cPrintLimitList
        End Function
        '-----------------------------------------------------------------------
        '機能: クラスの内容が一致しているかを確認する
        '引数: [IN]objInfo:調べる対象のオブジェクト
        '戻値: 一致している場合はTrue
        '備考: 
        '-----------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CPrintLimitList) As Boolean
            ' Nothing or a different Count returns False before any item is compared. Otherwise
            ' items must match position by position, so a reordered list is unequal, and two empty
            ' lists are equal.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next
            Return True
        End Function
#End Region
    End Class
End Namespace
