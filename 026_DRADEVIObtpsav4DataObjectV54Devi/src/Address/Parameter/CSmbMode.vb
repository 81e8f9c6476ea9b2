Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' SmbMode
    ''' </summary>
    <XmlType(TypeName:="SmbMode")> _
    Public Class CSmbMode

#Region "フィールド"
        Private myHost As String
        Private myUser As String
        Private myPassword As String
        Private myFolder As String
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' Host
        ''' </summary>
        Public Property Host() As String
            Get
                Return myHost
            End Get
            Set(ByVal Value As String)
                myHost = Value
            End Set
        End Property

        ''' <summary>
        ''' User
        ''' </summary>
        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal Value As String)
                myUser = Value
            End Set
        End Property

        ''' <summary>
        ''' Password
        ''' </summary>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

        ''' <summary>
        ''' Folder
        ''' </summary>
        Public Property Folder() As String
            Get
                Return myFolder
            End Get
            Set(ByVal Value As String)
                myFolder = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' All four fields start empty, not Nothing, so Equals and GetKeyString work on a new
            ' instance.
            myHost = ""
            myUser = ""
            myPassword = ""
            myFolder = ""
        End Sub
#End Region

#Region "メソッド"
        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        Public Function Copy() As CSmbMode
            Dim objCopy As New CSmbMode

            With objCopy
                .Host = Me.Host
                .User = Me.User
                .Password = Me.Password
                .Folder = Me.Folder
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSmbMode) As Boolean
            With objInfo
                If Me.Host.Equals(.Host) = False Then Return False
                If Me.User.Equals(.User) = False Then Return False
                If Me.Password.Equals(.Password) = False Then Return False
                If Me.Folder.Equals(.Folder) = False Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' 初期値を設定する
        ''' </summary>
        Public Sub SetDefault()
            myHost = ""
            myUser = ""
            myPassword = ""
            myFolder = ""
        End Sub
        ''' <summary>
        ''' KeyStringを返す
        ''' </summary>
        ''' <returns></returns>
        Public Function GetKeyString() As String
            ' The key order is Host, Folder, User, Password, which differs from the field order.
            ' Changing it changes every key already built.
            Dim sb As New System.Text.StringBuilder()

            sb.Append(myHost)
            sb.Append(ControlChars.CrLf)
            sb.Append(myFolder)
            sb.Append(ControlChars.CrLf)
            sb.Append(myUser)
            sb.Append(ControlChars.CrLf)
            ' The password is part of the key, so changing only the password produces a different
            ' key.
            sb.Append(myPassword)
            ' Each field is followed by CR LF, even when it is empty. Four empty fields give eight
            ' characters.
            sb.Append(ControlChars.CrLf)

            Return sb.ToString
        End Function
#End Region
    End Class
End Namespace
