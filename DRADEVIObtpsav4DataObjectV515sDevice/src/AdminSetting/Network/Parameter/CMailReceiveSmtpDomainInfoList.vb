Imports System.Xml.Serialization
Namespace AdminSetting.Network.Parameter
    ''' <summary>
    '''Network/Mail/MailReceive
    '''Parameterの定義(SmtpDomainList)
    ''' </summary>
    <XmlTypeAttribute(TypeName:="DomainInfoList")> _
    Public Class CMailReceiveSmtpDomainInfoList
        Inherits System.Collections.CollectionBase
#Region "Constant"
        ''' <summary>
        ''' This is the entry limit, 50, for callers. Add and Insert here accept more entries than
        ''' this.
        ''' </summary>
        Public Const MAX_COUNT As Integer = 50
#End Region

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
        '戻値: CMailReceiveSmtpDomainInfo
        '備考: 
        '-----------------------------------------------------------------------
        Default Public Property Item(ByVal index As Integer) As CMailReceiveSmtpDomainInfo
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return CType(Me.List(index), CMailReceiveSmtpDomainInfo)
            End Get
            Set(ByVal value As CMailReceiveSmtpDomainInfo)
                Me.List(index) = value
            End Set
        End Property
        '-----------------------------------------------------------------------
        '機能: add 
        '引数: CMailReceiveSmtpDomainInfo
        '戻値: index
        '備考: 
        '-----------------------------------------------------------------------
        Public Function Add(ByVal value As CMailReceiveSmtpDomainInfo) As Integer
            ' Nothing is rejected with ArgumentNullException, here as in Insert and the Item
            ' setter. The return value is the new entry's position.
            Return Me.List.Add(value)
        End Function
        '-----------------------------------------------------------------------
        '機能: インデックス検索メソッド 
        '引数: CMailReceiveSmtpDomainInfo
        '戻値: index
        '備考: 
        '-----------------------------------------------------------------------
        Public Function IndexOf(ByVal value As CMailReceiveSmtpDomainInfo) As Integer
            ' IndexOf, Remove and Contains match by reference through Object.Equals, not by the
            ' field-wise Equals, so a copied entry is not found.
            Return Me.List.IndexOf(value)
        End Function
        '-----------------------------------------------------------------------
        '機能: インサートメソッド
        '引数: CMailReceiveSmtpDomainInfo
        '戻値: 
        '備考: 
        '-----------------------------------------------------------------------
        Public Sub Insert(ByVal index As Integer, ByVal value As CMailReceiveSmtpDomainInfo)
            Me.List.Insert(index, value)
        End Sub
        '-----------------------------------------------------------------------
        '機能: 指定したオブジェクトの削除
        '引数: CMailReceiveSmtpDomainInfo
        '戻値: 
        '備考: 
        '-----------------------------------------------------------------------
        Public Sub Remove(ByVal value As CMailReceiveSmtpDomainInfo)
            ' Throws ArgumentException when value is not in the list.
            Me.List.Remove(value)
        End Sub
        '-----------------------------------------------------------------------
        '機能: 指定したオブジェクトが格納されているか確認 
        '引数: CMailReceiveSmtpDomainInfo
        '戻値: ture or false
        '備考: 
        '-----------------------------------------------------------------------
        Public Function Contains(ByVal value As CMailReceiveSmtpDomainInfo) As Boolean
            Return Me.List.Contains(value)
        End Function
        '-----------------------------------------------------------------------
        '機能: コピー 
        '引数: 
        '戻値: CMailReceiveSmtpDomainInfoList
        '備考: 
        '-----------------------------------------------------------------------
        Public Function Copy() As CMailReceiveSmtpDomainInfoList
            Dim _cSmtpDomainInfoList As New CMailReceiveSmtpDomainInfoList
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Every entry is copied in order, so edits to the copy's domains stay local.
                _cSmtpDomainInfoList.Add(Me.Item(i).Copy)
            Next
            Return _cSmtpDomainInfoList
        End Function
        '-----------------------------------------------------------------------
        '機能: クラスの内容が一致しているかを確認する、
        '引数: 一致している場合はTrue
        '戻値: 
        '備考: 
        '-----------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CMailReceiveSmtpDomainInfoList) As Boolean
            ' Nothing or a different Count returns False first. After that, entries must match
            ' position by position, so the same domains in another order compare unequal.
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
