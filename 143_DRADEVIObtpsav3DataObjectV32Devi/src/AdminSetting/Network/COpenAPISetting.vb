' Keeps the OpenAPI connection settings (enable flag, port, user name, password, SSL flag and SSL
' port) as six strings that XmlSerializer writes as elements. Copy and Equals touch exactly these
' six fields, in declaration order. A new field must be added to both, or copies and comparisons
' will ignore it. There is no Boolean view here; OpenApiEnable and Ssl are read only as text.
Imports System
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' OpenAPI設定情報オブジェクト
    ''' </summary>
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Network")> _
    Public Class COpenAPISetting

        '----メンバ変数------------------------------------------------------------------
        Private myOpenApiEnable As String = "False"
        ''' <summary>
        ''' Every field except OpenApiEnable starts empty, so a new object compares unequal to any
        ''' object holding real port or credential values.
        ''' </summary>
        Private myPortNo As String = ""
        Private myUserName As String = ""
        ''' <summary>
        ''' The password is held and serialized as text like every other field, and Copy and Equals
        ''' treat it the same way.
        ''' </summary>
        Private myPassword As String = ""
        Private mySsl As String = ""
        Private mySslPortNo As String = ""

        '----定数------------------------------------------------------------------------

        '定数の追加

        '----Public---------------------------------------------------------------------

        ''' <summary>
        ''' OpenAPI設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OpenApiEnable() As String
            Get
                Return myOpenApiEnable
            End Get
            Set(ByVal value As String)
                myOpenApiEnable = value
            End Set
        End Property

        ''' <summary>
        ''' ポート番号
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' ユーザー名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal value As String)
                myUserName = value
            End Set
        End Property

        ''' <summary>
        ''' パスワード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property

        ''' <summary>
        ''' SSL設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Ssl() As String
            Get
                Return mySsl
            End Get
            Set(ByVal value As String)
                mySsl = value
            End Set
        End Property

        ''' <summary>
        ''' SSLポート番号
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal value As String)
                mySslPortNo = value
            End Set
        End Property

        '----Functions------------------------------------------------------------------

        ''' <summary>
        ''' オブジェクトをコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As COpenAPISetting
            Const METHOD_NAME As String = "Copy"

            ' Each property is copied by assignment. Because strings are immutable, the new object
            ' shares no mutable state with this one.
            Dim ret As New COpenAPISetting
            With ret
                .OpenApiEnable = Me.OpenApiEnable
                .PortNo = Me.PortNo
                .UserName = Me.UserName
                .Password = Me.Password
                .Ssl = Me.Ssl
                ' SslPortNo is copied separately from PortNo; the class keeps no link between the
                ' two ports.
                .SslPortNo = Me.SslPortNo
            End With

            Return ret
        End Function

        ''' <summary>
        ''' オブジェクトを比較する
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As COpenAPISetting) As Boolean
            Const METHOD_NAME As String = "Equals"

            With objInfo
                ' Returns False at the first differing field, using ordinal, case-sensitive
                ' String.Equals. The password takes part, so two objects that differ only in
                ' password are unequal. Any field left Nothing on this object, or a Nothing
                ' argument, throws NullReferenceException.
                If Me.OpenApiEnable.Equals(.OpenApiEnable) = False Then Return False
                If Me.PortNo.Equals(.PortNo) = False Then Return False
                If Me.UserName.Equals(.UserName) = False Then Return False
                If Me.Password.Equals(.Password) = False Then Return False
                If Me.Ssl.Equals(.Ssl) = False Then Return False
                If Me.SslPortNo.Equals(.SslPortNo) = False Then Return False
            End With

            Return True
        End Function

    End Class

End Namespace
