' Describes one WINS server as three strings (an index, a priority and an IP address) that
' XmlSerializer can read and write. Copy and the typed Equals give value-style copying and
' comparison, and CWinsServerList builds its own Copy and Equals on them.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

''' <summary>
''' Winsサーバー情報管理クラス
''' </summary>
<XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Network.Parameter")> _
Public Class CWinsServer

#Region "Fields"
    ''' <summary>優先度:プライマリ</summary>
    Public Const Priority_Primary As String = "Primary"
    ''' <summary>優先度:セカンダリ</summary>
    Public Const Priority_Secondary As String = "Secondary"

    ''' <summary>インデックス</summary>
    Private myIndex As String

    ''' <summary>優先度</summary>
    Private myPriority As String

    ''' <summary>IPアドレス</summary>
    Private myIpAddress As String
#End Region

#Region "Properties"
    ''' <summary>インデックス</summary>
    Public Property Index() As String
        Get
            Return Me.myIndex
        End Get
        Set(ByVal value As String)
            Me.myIndex = value
        End Set
    End Property

    ''' <summary>優先度</summary>
    Public Property Priority() As String
        Get
            Return Me.myPriority
        End Get
        Set(ByVal value As String)
            Me.myPriority = value
        End Set
    End Property

    ''' <summary>IPアドレス</summary>
    Public Property IpAddress() As String
        Get
            Return Me.myIpAddress
        End Get
        Set(ByVal value As String)
            Me.myIpAddress = value
        End Set
    End Property
#End Region

#Region "Constractor"
    ''' <summary>
    ''' Constractor
    ''' </summary>
    ''' <remarks>プロパティに初期値を設定する</remarks>
    Public Sub New()

        'フィールドの初期化
        Me.myIndex = ""
        Me.myPriority = ""
        ' All three fields start as empty strings rather than Nothing, so Equals can call
        ' String.Equals on them directly.
        Me.myIpAddress = ""

    End Sub
#End Region

#Region "Method"
    ''' <summary>
    ''' CWinsServer オブジェクトのコピーを作成します
    ''' </summary>
    ''' <returns>コピーされた CWinsServer オブジェクト</returns>
    Public Function Copy() As CWinsServer
        'データのコピー
        Dim objCopy As New CWinsServer
        With objCopy
            ' Strings are immutable, so assigning them shares no changeable state between the
            ' original and the copy.
            .Index = Me.Index
            .Priority = Me.Priority
            .IpAddress = Me.IpAddress
        End With
        Return objCopy
    End Function

    ''' <summary>
    ''' 指定された CWinsServer オブジェクトに含まれる値を持つかどうかを判断します
    ''' </summary>
    ''' <param name="objInfo">比較する CWinsServer オブジェクト</param>
    ''' <returns>含まれる値を設定しており、等しい値の場合に true。それ以外の場合は false</returns>
    ''' <remarks>自己の参照は比較の対象としない</remarks>
    Public Overloads Function Equals(ByVal objInfo As CWinsServer) As Boolean
        With objInfo
            ' Index is text, not the entry's position in a list: an entry with Index "2" may sit
            ' at position 0. The comparison is ordinal and case-sensitive, and objInfo must not be
            ' Nothing.
            If Not Me.Index.Equals(.Index) Then Return False
            If Not Me.Priority.Equals(.Priority) Then Return False
            If Not Me.IpAddress.Equals(.IpAddress) Then Return False
        End With
        Return True
    End Function
#End Region

End Class
End Namespace
