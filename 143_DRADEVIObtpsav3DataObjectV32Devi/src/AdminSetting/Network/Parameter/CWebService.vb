' Holds two string settings, an SSL switch stored as "On" or "Off" and a friendly name, in a form
' XmlSerializer can read and write under the namespace given on the class. Copy and the typed
' Equals let callers snapshot the settings and later test whether anything changed. IsEnableSsl
' gives a Boolean view over the same field without adding a second XML element.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

''' <summary>
''' WebDAV情報管理クラス
''' </summary>
<XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Network.Parameter")> _
Public Class CWebService

    ''' <summary>
    ''' These are the only two strings the Boolean view ever writes; the string property itself
    ''' accepts any text.
    ''' </summary>
    Private Const FUNC_STATUS_ON As String = "On"
    Private Const FUNC_STATUS_OFF As String = "Off"

    ''' <summary>SSLを使用する 0:無効 1:有効</summary>
    Private myEnableSsl As String
    ''' <summary>Bonjourサービス名</summary>
    Private myFriendlyName As String


#Region "Properties"

    ''' <summary>SSLを使用する 0:無効 1:有効</summary>
    Public Property EnableSsl() As String
        Get
            Return Me.myEnableSsl
        End Get
        Set(ByVal value As String)
            Me.myEnableSsl = value
        End Set
    End Property

    ''' <summary>Bonjourサービス名</summary>
    Public Property FriendlyName() As String
        Get
            Return Me.myFriendlyName
        End Get
        Set(ByVal value As String)
            Me.myFriendlyName = value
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
        Me.myEnableSsl = FUNC_STATUS_OFF
        ' Both fields start as non-Nothing strings so Equals and Copy can call members on them,
        ' and a deserialized object keeps these defaults for elements missing from the XML.
        Me.myFriendlyName = ""
    End Sub
#End Region

#Region "Method"
    ''' <summary>
    ''' CWebService オブジェクトのコピーを作成します
    ''' </summary>
    ''' <returns>コピーされた CWebService オブジェクト</returns>
    Public Function Copy() As CWebService
        'データのコピー
        Dim objCopy As New CWebService
        With objCopy
            .EnableSsl = Me.EnableSsl
            .FriendlyName = Me.FriendlyName
        End With
        Return objCopy
    End Function

    ''' <summary>
    ''' 指定された CWebService オブジェクトに含まれる値を持つかどうかを判断します
    ''' </summary>
    ''' <param name="objInfo">比較する CWebService オブジェクト</param>
    ''' <returns>含まれる値を設定しており、等しい値の場合に true。それ以外の場合は false</returns>
    ''' <remarks>自己の参照は比較の対象としない</remarks>
    Public Overloads Function Equals(ByVal objInfo As CWebService) As Boolean
        With objInfo
            ' objInfo and both strings on this side must be non-Nothing, or a
            ' NullReferenceException is thrown. The comparison is ordinal and case-sensitive, so
            ' "On" and "on" differ.
            If Not Me.EnableSsl.Equals(.EnableSsl) Then Return False
            If Not Me.FriendlyName.Equals(.FriendlyName) Then Return False
        End With
        Return True
    End Function

#End Region

#Region "INTERFACE"
    ''' <summary>SSLを使用する 0:無効 1:有効</summary>
    <XmlIgnore()> Public Property IsEnableSsl() As Boolean
        Get
            ' Only the exact text "Off" reads as False; any other value, such as "on" or "", reads
            ' as True.
            If (Me.myEnableSsl = FUNC_STATUS_OFF) Then
                Return False
            End If

            Return True
        End Get

        Set(ByVal value As Boolean)
            If value = False Then
                Me.myEnableSsl = FUNC_STATUS_OFF
            Else
                Me.myEnableSsl = FUNC_STATUS_ON
            End If
        End Set

    End Property
#End Region

End Class
End Namespace
