' Stores the administrator name, internal telephone number and e-mail address as strings. Copy
' creates a new instance from the three values, reading the unqualified properties of this
' instance. Equals checks the same three values in that order with ordinal comparison and returns
' False at the first mismatch.
Namespace AdminSetting.Permanent

    ''' <summary>
    ''' CAdminオブジェクト
    ''' </summary>
    Public Class CAdmin

        ''' <summary>
        ''' 設定値: 管理者名
        ''' </summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property
        ''' <summary>
        ''' The backing fields default to empty strings so a new instance compares cleanly. Setting
        ''' a property to Nothing makes this instance's Equals throw NullReferenceException.
        ''' </summary>
        Private myName As String = ""

        ''' <summary>
        ''' 設定値(Info): 内部電話番号
        ''' </summary>
        Public Property InternalTelephone() As String
            Get
                Return myInternalTelephone
            End Get
            Set(ByVal Value As String)
                myInternalTelephone = Value
            End Set
        End Property
        Private myInternalTelephone As String = ""

        ''' <summary>
        ''' 設定値(Info): Eメールアドレス
        ''' </summary>
        Public Property Address() As String
            Get
                Return myAddress
            End Get
            Set(ByVal Value As String)
                myAddress = Value
            End Set
        End Property
        Private myAddress As String = ""

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' オブジェクトの複製
        ''' </summary>
        ''' <returns>複製されたオブジェクト</returns>
        Public Function Copy() As CAdmin
            Dim newObj As New CAdmin
            With newObj
                .Name = Name
                .InternalTelephone = InternalTelephone
                .Address = Address
            End With
            Return newObj
        End Function

        ''' <summary>
        ''' 一致比較
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAdmin) As Boolean

            ' objInfo must not be Nothing. This overload serves only CAdmin-typed calls; through
            ' Object the default reference comparison is used.
            With objInfo
                If Not Me.Name.Equals(.Name) Then Return False
                If Not Me.InternalTelephone.Equals(.InternalTelephone) Then Return False
                If Not Me.Address.Equals(.Address) Then Return False
            End With

            Return True
        End Function

    End Class
End Namespace
