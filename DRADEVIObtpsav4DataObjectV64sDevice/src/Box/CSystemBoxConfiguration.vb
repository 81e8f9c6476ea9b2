' Groups five box settings, each held as a CSystemBoxConfigurationSetting, into one object that
' the XmlSerializer can read and write under the DataObjectV64s.Device.Box XML namespace. The
' constructor fills every setting slot, so a new or deserialized instance starts with five empty
' settings rather than Nothing. Copy builds an independent copy by asking each setting for its own
' copy. Equals compares the five settings one by one and stops at the first that differs. Both
' methods read every property without a Nothing check, so they depend on each slot holding a
' setting.
Namespace Box
    ''' <summary>
    ''' システムボックス設定クラス
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV64s.Device.Box")> _
    Public Class CSystemBoxConfiguration

#Region " Field Definitions "
        ''' <summary>復活呼出設定</summary>
        Private myRevival As CSystemBoxConfigurationSetting
        ''' <summary>プリント後の原稿設定のプリント</summary>
        Private myPollingSend As CSystemBoxConfigurationSetting
        ''' <summary>確認したら印刷設定のプリント</summary>
        Private myConfirmationPrint As CSystemBoxConfigurationSetting
        ''' <summary>印刷後の秘匿文書設定のプリント</summary>
        Private mySecretDocument As CSystemBoxConfigurationSetting
        ''' <summary>FAX定型送信設定</summary>
        Private myForceMemoryReceive As CSystemBoxConfigurationSetting

#End Region

#Region " Property Definitions "
        ''' <summary>
        ''' 復活呼出設定を返す
        ''' </summary>
        Public Property Revival() As CSystemBoxConfigurationSetting
            Get
                Return myRevival
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                ' The value is stored without a Nothing check; if a caller assigns Nothing here or
                ' on any other setting property, Copy and Equals throw NullReferenceException when
                ' they reach that setting.
                myRevival = Value
            End Set
        End Property

        ''' <summary>
        ''' プリント後の原稿設定のプリントを返す
        ''' </summary>
        Public Property PollingSend() As CSystemBoxConfigurationSetting
            Get
                Return myPollingSend
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myPollingSend = Value
            End Set
        End Property

        ''' <summary>
        ''' 確認したら印刷設定のプリントを返す
        ''' </summary>
        Public Property ConfirmationPrint() As CSystemBoxConfigurationSetting
            Get
                Return myConfirmationPrint
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myConfirmationPrint = Value
            End Set
        End Property

        ''' <summary>
        ''' 印刷後の秘匿文書設定のプリントを返す
        ''' </summary>
        Public Property SecretDocument() As CSystemBoxConfigurationSetting
            Get
                Return mySecretDocument
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                mySecretDocument = Value
            End Set
        End Property

        ''' <summary>
        ''' FAX定型送信設定を返す
        ''' </summary>
        Public Property ForceMemoryReceive() As CSystemBoxConfigurationSetting
            Get
                Return myForceMemoryReceive
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myForceMemoryReceive = Value
            End Set
        End Property
#End Region

#Region " Constructor Definitions "
        ''' <summary>
        ''' The XmlSerializer needs this public parameterless constructor, and any setting missing
        ''' from the XML keeps the empty instance created here instead of staying Nothing.
        ''' </summary>
        Public Sub New()
            'Called by Deserialize() Method.
            myRevival = New CSystemBoxConfigurationSetting
            myPollingSend = New CSystemBoxConfigurationSetting
            myConfirmationPrint = New CSystemBoxConfigurationSetting
            mySecretDocument = New CSystemBoxConfigurationSetting
            myForceMemoryReceive = New CSystemBoxConfigurationSetting
        End Sub

#End Region

#Region " Method Definitions "
        '-----------------------------------------------------------------------------
        '	<Summary>
        '		本インスタンスのコピーを生成するMethod.
        '	</Summary>
        '	<Remarks>
        '		本インスタンスのコピーを生成する.
        '	</Remarks>
        '	<Returns>
        '		生成されたコピーインスタンスを返す.
        '	</Returns>
        '-----------------------------------------------------------------------------
        Public Function Copy() As CSystemBoxConfiguration

            'generate copy instance
            Dim objInfo As New CSystemBoxConfiguration

            'copy properties
            With objInfo
                ' Each slot gets the setting's own Copy, so the result shares no setting object
                ' with this instance and editing one does not change the other; the empty settings
                ' made by the new instance's constructor are replaced.
                .Revival = Me.Revival.Copy
                .PollingSend = Me.PollingSend.Copy
                .ConfirmationPrint = Me.ConfirmationPrint.Copy
                .SecretDocument = Me.SecretDocument.Copy
                .ForceMemoryReceive = Me.ForceMemoryReceive.Copy
            End With

            'return generated instance
            Return objInfo
        End Function
        '-----------------------------------------------------------------------------
        '	<Summary>
        '		本インスタンスのメンバーが指定されたインスタンスのメンバーと一致するか判定する.
        '	</Summary>
        '	<Param name="objInfo">CSystemBoxConfiguration</Param>
        '	<Remarks>
        '		全てのメンバーの値に対して一致判定を行う.
        '	</Remarks>
        '	<Returns>
        '		within Boolean 一致した場合 true,一致しない場合 false.
        '	</Returns>
        '-----------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CSystemBoxConfiguration) As Boolean
            ' A Nothing argument is not checked and throws NullReferenceException at the first
            ' member access. Because this is an Overloads method, a call made through an
            ' Object-typed reference still uses Object.Equals, not this comparison.
            With objInfo

                ' Settings are compared in the order Revival, PollingSend, ConfirmationPrint,
                ' SecretDocument, ForceMemoryReceive, and the first mismatch returns False without
                ' checking the rest.
                If Me.Revival.Equals(.Revival) = False Then Return False
                If Me.PollingSend.Equals(.PollingSend) = False Then Return False
                If Me.ConfirmationPrint.Equals(.ConfirmationPrint) = False Then Return False
                If Me.SecretDocument.Equals(.SecretDocument) = False Then Return False
                If Me.ForceMemoryReceive.Equals(.ForceMemoryReceive) = False Then Return False

            End With
            ' Reached only when all five settings compared equal.
            Return True
        End Function

#End Region

    End Class

End Namespace
