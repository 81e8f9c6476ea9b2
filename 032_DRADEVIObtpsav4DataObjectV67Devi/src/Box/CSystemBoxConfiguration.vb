' Groups five system-box settings, each a CSystemBoxConfigurationSetting, under separate
' properties. The constructor creates all five, so the object is complete before any setter runs.
' Copy builds a new container and copies each setting through its own Copy, and Equals compares
' the five in a fixed order and stops at the first mismatch. Every setting has the same shape, so
' which setting a value belongs to is known only from the property that holds it.
Imports System
Imports System.Xml.Serialization

Namespace Box
    <XmlType(Namespace:="DataObjectV67.Device.Box")>
    Public Class CSystemBoxConfiguration
        'フィールド-------------------------------------------------------------------------------------
        Private myRevival As CSystemBoxConfigurationSetting
        Private myPollingSend As CSystemBoxConfigurationSetting
        Private myConfirmationPrint As CSystemBoxConfigurationSetting
        Private mySecretDocument As CSystemBoxConfigurationSetting
        Private myForceMemoryReceive As CSystemBoxConfigurationSetting

        'プロパティ-------------------------------------------------------------------------------------
        ''' <summary>
        ''' 文書再生ボックス(再生量:再生するための数)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Revival() As CSystemBoxConfigurationSetting
            Get
                ' Returns the stored reference, not a copy. Use Copy on the container to get an
                ' independent snapshot.
                Return Me.myRevival
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                Me.myRevival = Value
            End Set
        End Property

        ''' <summary>
        ''' ポーリング送信ボックス(配布量:ポーリング送信のための数)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PollingSend() As CSystemBoxConfigurationSetting
            Get
                Return Me.myPollingSend
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                Me.myPollingSend = Value
            End Set
        End Property

        ''' <summary>
        ''' 確認印字ボックス(印刷枚数:確認印字により印刷する数)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ConfirmationPrint() As CSystemBoxConfigurationSetting
            Get
                Return Me.myConfirmationPrint
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                Me.myConfirmationPrint = Value
            End Set
        End Property

        ''' <summary>
        ''' 秘密文書ボックス(管理数:秘密文書ボックスとして使用可能な数)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SecretDocument() As CSystemBoxConfigurationSetting
            Get
                Return Me.mySecretDocument
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                Me.mySecretDocument = Value
            End Set
        End Property

        ''' <summary>
        ''' メモリ受信ボックス(管理数:強制メモリ受信時に溜める数)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ForceMemoryReceive() As CSystemBoxConfigurationSetting
            Get
                Return Me.myForceMemoryReceive
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                ' The setters accept any instance, including one shared with another
                ' configuration. Only Copy separates them.
                Me.myForceMemoryReceive = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' All five settings must stay non-Nothing, because Copy and Equals call methods on
            ' each without checking. Assigning Nothing through a setter makes a later Copy or
            ' Equals throw NullReferenceException.
            Me.myRevival = New CSystemBoxConfigurationSetting()
            Me.myPollingSend = New CSystemBoxConfigurationSetting()
            Me.myConfirmationPrint = New CSystemBoxConfigurationSetting()
            Me.mySecretDocument = New CSystemBoxConfigurationSetting()
            Me.myForceMemoryReceive = New CSystemBoxConfigurationSetting()
        End Sub

        ''' <summary>
        ''' コピーを生成する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSystemBoxConfiguration
            Dim objCopy As New CSystemBoxConfiguration
            With objCopy
                ' Each setting is duplicated through CSystemBoxConfigurationSetting.Copy, so the
                ' copy shares no setting object with the source.
                .Revival = Me.Revival.Copy()
                .PollingSend = Me.PollingSend.Copy()
                .ConfirmationPrint = Me.ConfirmationPrint.Copy()
                .SecretDocument = Me.SecretDocument.Copy()
                .ForceMemoryReceive = Me.ForceMemoryReceive.Copy()
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' 等価比較関数
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSystemBoxConfiguration) As Boolean
            Dim objData As CSystemBoxConfiguration

            ' あらかじめキャストをしてしまう
            objData = objInfo

            ' Settings are compared in declaration order and the method returns early. For
            ' example, if only ForceMemoryReceive differs, the first four comparisons succeed and
            ' the fifth returns False. objInfo must be non-Nothing.
            If Not Me.Revival.Equals(objData.Revival) Then Return False
            If Not Me.PollingSend.Equals(objData.PollingSend) Then Return False
            If Not Me.ConfirmationPrint.Equals(objData.ConfirmationPrint) Then Return False
            If Not Me.SecretDocument.Equals(objData.SecretDocument) Then Return False
            If Not Me.ForceMemoryReceive.Equals(objData.ForceMemoryReceive) Then Return False

            objData = Nothing
            Return True
        End Function

    End Class
End Namespace
