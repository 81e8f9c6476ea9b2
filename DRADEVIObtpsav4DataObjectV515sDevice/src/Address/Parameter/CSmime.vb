Namespace Address.Parameter
    ''' <summary>
    ''' S/MIME options. Without an XmlType attribute the XML type name is the class name CSmime.
    ''' Both options hold text and start as "Off", and SetDefault restores "Off".
    ''' </summary>
    Public Class CSmime

#Region "private member"
        ''' <summary>Encryption</summary>
        Private myEncryption As String = ComOnOffEnabledOff
        ''' <summary>Signature</summary>
        Private mySignature As String = ComOnOffEnabledOff
#End Region 'private member

#Region "public const"
        ''' <summary>
        ''' Off
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ComOnOffEnabledOff As String = "Off"
        ''' <summary>
        ''' On
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ComOnOffEnabledOn As String = "On"
#End Region 'public const

#Region "functions of property"
        ''' <summary>
        ''' Encryptionプロパティを取得、設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Encryption() As String
            Get
                Return myEncryption
            End Get
            Set(ByVal value As String)
                myEncryption = value
            End Set
        End Property
        ''' <summary>
        ''' Signatureプロパティを取得、設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Signature() As String
            Get
                Return mySignature
            End Get
            Set(ByVal value As String)
                mySignature = value
            End Set
        End Property
#End Region 'functions of property

#Region "functions of method"
        ''' <summary>
        ''' new
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSmime
            Dim mySmime As New CSmime
            With mySmime
                .Encryption = Encryption
                .Signature = Signature
            End With
            Return mySmime
        End Function
        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSmime) As Boolean
            With objInfo
                ' The raw strings are compared, not the Boolean views. Any text other than "On" or
                ' "Off" is therefore matched exactly as stored.
                If Encryption.Equals(.Encryption) = False Then
                    Return False
                End If
                If Signature.Equals(.Signature) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
        Public Sub SetDefault()
            myEncryption = ComOnOffEnabledOff
            mySignature = ComOnOffEnabledOff
        End Sub


        ''' <summary>Encryptionが設定されているか、判断する。</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> Public Property IsEnableEncryption() As Boolean
            Get
                ' Only the exact text "On" reads as True; "on", "", Nothing and anything else read
                ' as False. The = here is case-sensitive under Option Compare Binary. XmlIgnore
                ' keeps this view out of the XML, so only Encryption is written.
                If myEncryption = ComOnOffEnabledOn Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' After this setter the stored text is always exactly "On" or "Off".
                If value Then
                    myEncryption = ComOnOffEnabledOn
                Else
                    myEncryption = ComOnOffEnabledOff
                End If
            End Set
        End Property
        ''' <summary>Signatureが設定されているか、判断する。</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> Public Property IsEnableSignature() As Boolean
            Get
                ' Same rule as IsEnableEncryption: only the exact text "On" reads as True, and
                ' only Signature is written to XML.
                If mySignature = ComOnOffEnabledOn Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    mySignature = ComOnOffEnabledOn
                Else
                    mySignature = ComOnOffEnabledOff
                End If
            End Set
        End Property
#End Region 'functions of method

    End Class
End Namespace
