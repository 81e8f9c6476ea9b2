' Groups five CSystemBoxConfigurationSetting objects under separate properties for XML exchange in
' the DataObjectV62.Device.Box namespace. Each setting carries an enable value and two document
' counts as strings. The constructor creates all five, Copy clones each through the setting's own
' Copy, and Equals compares them pairwise with the setting's Equals, so the two classes together
' form a two-level deep copy and comparison. A new setting has to be added to the field, the
' property, the constructor, Copy and Equals together.
Imports System.Xml.Serialization
Namespace Box
    ''' <summary>
    ''' SystemBoxの制約事項オブジェクト
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV62.Device.Box")>
    Public Class CSystemBoxConfiguration
        ''' <summary>
        ''' Revival
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myRevival As CSystemBoxConfigurationSetting
        ''' <summary>
        ''' PollingSend
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myPollingSend As CSystemBoxConfigurationSetting
        ''' <summary>
        ''' ConfirmationPrint
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myConfirmationPrint As CSystemBoxConfigurationSetting
        ''' <summary>
        ''' SecretDocument
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private mySecretDocument As CSystemBoxConfigurationSetting
        ''' <summary>
        ''' ForceMemoryReceive
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myForceMemoryReceive As CSystemBoxConfigurationSetting
        ''' <summary>
        ''' Revival
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Revival() As CSystemBoxConfigurationSetting
            Get
                ' Returns the stored object itself, not a copy, so a change made through the
                ' result alters this configuration.
                Return myRevival
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                ' The setter keeps the given reference as it is. Assigning one setting object to
                ' two properties makes them share state, although a Copy of this configuration
                ' then holds two separate clones. Assigning Nothing makes Copy and Equals throw.
                myRevival = value
            End Set
        End Property
        ''' <summary>
        ''' PollingSend
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PollingSend() As CSystemBoxConfigurationSetting
            Get
                Return myPollingSend
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                myPollingSend = value
            End Set
        End Property
        ''' <summary>
        ''' ConfirmationPrint
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ConfirmationPrint() As CSystemBoxConfigurationSetting
            Get
                Return myConfirmationPrint
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                myConfirmationPrint = value
            End Set
        End Property
        ''' <summary>
        ''' SecretDocument
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SecretDocument() As CSystemBoxConfigurationSetting
            Get
                Return mySecretDocument
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                mySecretDocument = value
            End Set
        End Property
        ''' <summary>
        ''' ForceMemoryReceive
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ForceMemoryReceive() As CSystemBoxConfigurationSetting
            Get
                Return myForceMemoryReceive
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                myForceMemoryReceive = value
            End Set
        End Property
        ''' <summary>
        ''' CSystemBoxConfigurationコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Each property gets its own new setting, so no two share an instance, and all start
            ' with empty strings. XmlSerializer relies on this parameterless constructor and
            ' replaces only the settings present in the XML.
            myRevival = New CSystemBoxConfigurationSetting
            myPollingSend = New CSystemBoxConfigurationSetting
            myConfirmationPrint = New CSystemBoxConfigurationSetting
            mySecretDocument = New CSystemBoxConfigurationSetting
            myForceMemoryReceive = New CSystemBoxConfigurationSetting
        End Sub
        ''' <summary>
        ''' 自クラスの複製を返します
        ''' </summary>
        ''' <returns>複製された自クラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSystemBoxConfiguration
            ' Every setting goes through CSystemBoxConfigurationSetting.Copy, so the clone shares
            ' no setting object with this one; the five calls do not depend on one another and
            ' their order does not matter.
            Dim clone As CSystemBoxConfiguration = New CSystemBoxConfiguration
            With clone
                .Revival = Me.Revival.Copy
                .PollingSend = Me.PollingSend.Copy
                .ConfirmationPrint = Me.ConfirmationPrint.Copy
                .SecretDocument = Me.SecretDocument.Copy
                .ForceMemoryReceive = Me.ForceMemoryReceive.Copy
            End With
            Return clone
        End Function
        ''' <summary>
        ''' 渡されたオブジェクトと自クラスの内容が一致するかを返します
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>一致する場合、True</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSystemBoxConfiguration) As Boolean
            ' objInfo must not be Nothing. The five settings are compared in declaration order and
            ' the first unequal one returns False. Each property is typed, so the calls bind to
            ' CSystemBoxConfigurationSetting.Equals and compare contents rather than references.
            With objInfo
                If Not Me.Revival.Equals(.Revival) Then
                    Return False
                End If
                If Not Me.PollingSend.Equals(.PollingSend) Then
                    Return False
                End If
                If Not Me.ConfirmationPrint.Equals(.ConfirmationPrint) Then
                    Return False
                End If
                If Not Me.SecretDocument.Equals(.SecretDocument) Then
                    Return False
                End If
                If Not Me.ForceMemoryReceive.Equals(.ForceMemoryReceive) Then
                    Return False
                End If
            End With
            ' Reached only when every setting holds the same three strings as its counterpart; two
            ' untouched new instances end here.
            Return True
        End Function
    End Class
End Namespace
