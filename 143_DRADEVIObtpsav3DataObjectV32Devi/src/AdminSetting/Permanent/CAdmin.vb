' Stores an administrator's name, internal telephone number and address as strings for XML
' serialization. Copy produces an independent instance, and the typed Equals reports whether all
' three fields match.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent
''' <summary>
''' XmlSerializer writes this type under the given namespace and needs the public parameterless
''' constructor below to rebuild it.
''' </summary>
<XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent")> _
Public Class CAdmin
#Region "Field"
    ''' <summary>
    ''' 管理者名称
    ''' </summary>
    Private myName As String
    ''' <summary>
    ''' 内部番号
    ''' </summary>
    Private myInternalTelephone As String
    ''' <summary>
    ''' アドレス
    ''' </summary>
    Private myAddress As String
#End Region

#Region "Properties"
    ''' <summary>管理者名称</summary>
    Public Property Name() As String
        Get
            Return Me.myName
        End Get
        Set(ByVal value As String)
            Me.myName = value
        End Set
    End Property

    ''' <summary>内部番号</summary>
    Public Property InternalTelephone() As String
        Get
            Return Me.myInternalTelephone
        End Get
        Set(ByVal value As String)
            Me.myInternalTelephone = value
        End Set
    End Property

    ''' <summary>アドレス</summary>
    Public Property Address() As String
        Get
            Return Me.myAddress
        End Get
        Set(ByVal value As String)
            Me.myAddress = value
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
        myName = ""
        myInternalTelephone = ""
        ' All three fields start as empty strings; a deserialized object keeps these defaults for
        ' elements absent from the XML.
        myAddress = ""

    End Sub
#End Region

#Region "Method"
    ''' <summary>
    ''' CAdmin オブジェクトのコピーを作成します
    ''' </summary>
    ''' <returns>コピーされた CAdmin オブジェクト</returns>
    Public Function Copy() As CAdmin
        'データのコピー
        Dim objCopy As New CAdmin
        With objCopy
            ' Strings are immutable, so copying the references yields a copy that later edits to
            ' the original cannot change.
            .Name = Me.Name
            .InternalTelephone = Me.InternalTelephone
            .Address = Me.Address
        End With
        Return objCopy
    End Function

    ''' <summary>
    ''' 指定された CAdmin オブジェクトに含まれる値を持つかどうかを判断します
    ''' </summary>
    ''' <param name="objInfo">比較する CAdmin オブジェクト</param>
    ''' <returns>含まれる値を設定しており、等しい値の場合に true。それ以外の場合は false</returns>
    ''' <remarks>自己の参照は比較の対象としない</remarks>
    Public Overloads Function Equals(ByVal objInfo As CAdmin) As Boolean
        With objInfo
            ' The checks stop at the first difference. objInfo and each field on this side must be
            ' non-Nothing, or a NullReferenceException is thrown.
            If Not Me.Name.Equals(.Name) Then Return False
            If Not Me.InternalTelephone.Equals(.InternalTelephone) Then Return False
            If Not Me.Address.Equals(.Address) Then Return False
        End With
        Return True
    End Function
#End Region

End Class
End Namespace
