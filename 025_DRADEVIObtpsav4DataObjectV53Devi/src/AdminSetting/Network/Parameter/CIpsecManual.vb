' Holds manual-keying IPsec values: two child objects for the ESP encryption and AH authentication
' algorithm choices, plus two SA index texts and four key texts. The constructor creates both
' children and sets every string, so no member starts as Nothing. Copy and Equals need that,
' because they dereference each member without a check. Copy yields a new object whose children
' come from their own Copy and whose strings are reassigned, and Equals stops at the first member
' that differs.
Namespace AdminSetting.Network.Parameter

    <Xml.Serialization.XmlType(TypeName:="IpsecManual")> _
    Public Class CIpsecManual
        Private myEncryptionAlgorithmInfo As CIpsecManualEncryptionAlgorithmInfo
        Private myAhAuthAlgorithmInfo As CIpsecManualAhAuthAlgorithmInfo
        Private mySaManualRcvSaIndex As String
        Private mySaManualSendSaIndex As String
        Private myManualRcvEncKey As String
        Private myManualSendEncKey As String
        Private myManualRcvAuthKey As String
        Private myManualSendAuthKey As String

        ''' <summary>
        ''' ElementName repeats the property name, so the XML element stays EncryptionAlgorithmInfo
        ''' even if the property alone is renamed.
        ''' </summary>
        <Xml.Serialization.XmlElement(ElementName:="EncryptionAlgorithmInfo")> _
        Public Property EncryptionAlgorithmInfo() As CIpsecManualEncryptionAlgorithmInfo
            Get
                Return myEncryptionAlgorithmInfo
            End Get
            Set(ByVal Value As CIpsecManualEncryptionAlgorithmInfo)
                myEncryptionAlgorithmInfo = Value
            End Set
        End Property

        <Xml.Serialization.XmlElement(ElementName:="AhAuthAlgorithmInfo")> _
        Public Property AhAuthAlgorithmInfo() As CIpsecManualAhAuthAlgorithmInfo
            Get
                Return myAhAuthAlgorithmInfo
            End Get
            Set(ByVal Value As CIpsecManualAhAuthAlgorithmInfo)
                myAhAuthAlgorithmInfo = Value
            End Set
        End Property

        Public Property SaManualRcvSaIndex() As String
            Get
                Return mySaManualRcvSaIndex
            End Get
            Set(ByVal Value As String)
                mySaManualRcvSaIndex = Value
            End Set
        End Property

        Public Property SaManualSendSaIndex() As String
            Get
                Return mySaManualSendSaIndex
            End Get
            Set(ByVal Value As String)
                mySaManualSendSaIndex = Value
            End Set
        End Property

        Public Property ManualRcvEncKey() As String
            Get
                Return myManualRcvEncKey
            End Get
            Set(ByVal Value As String)
                myManualRcvEncKey = Value
            End Set
        End Property

        Public Property ManualSendEncKey() As String
            Get
                Return myManualSendEncKey
            End Get
            Set(ByVal Value As String)
                myManualSendEncKey = Value
            End Set
        End Property

        Public Property ManualRcvAuthKey() As String
            Get
                Return myManualRcvAuthKey
            End Get
            Set(ByVal Value As String)
                myManualRcvAuthKey = Value
            End Set
        End Property

        Public Property ManualSendAuthKey() As String
            Get
                Return myManualSendAuthKey
            End Get
            Set(ByVal Value As String)
                myManualSendAuthKey = Value
            End Set
        End Property

        Public Sub New()
            myEncryptionAlgorithmInfo = New CIpsecManualEncryptionAlgorithmInfo()
            myAhAuthAlgorithmInfo = New CIpsecManualAhAuthAlgorithmInfo()
            ' Both SA index values start as the text "256", so a new object has equal receive and
            ' send indexes until one of them is set.
            mySaManualRcvSaIndex = "256"
            mySaManualSendSaIndex = "256"
            ' The four key values start empty. They are stored and compared exactly as given, and
            ' this class applies no format check to them.
            myManualRcvEncKey = ""
            myManualSendEncKey = ""
            myManualRcvAuthKey = ""
            myManualSendAuthKey = ""
        End Sub

        ''' <summary>
        ''' The constructor call first builds default children, which are then replaced by copies of
        ''' this object's children, so the clone shares no child instance with the source.
        ''' Reassigning the strings is enough because .NET strings cannot be changed in place.
        ''' </summary>
        Public Overloads Function Copy() As CIpsecManual
            Dim objResult As CIpsecManual
            objResult = New CIpsecManual()
            With objResult
                .EncryptionAlgorithmInfo = Me.EncryptionAlgorithmInfo.Copy
                .AhAuthAlgorithmInfo = Me.AhAuthAlgorithmInfo.Copy
                .SaManualRcvSaIndex = Me.SaManualRcvSaIndex
                .SaManualSendSaIndex = Me.SaManualSendSaIndex
                .ManualRcvEncKey = Me.ManualRcvEncKey
                .ManualSendEncKey = Me.ManualSendEncKey
                .ManualRcvAuthKey = Me.ManualRcvAuthKey
                .ManualSendAuthKey = Me.ManualSendAuthKey
            End With
            Return objResult
        End Function

        ''' <summary>
        ''' Overloads adds this typed Equals beside Object.Equals instead of replacing it, so
        ''' collections that call Object.Equals still compare by reference. Here each member is
        ''' compared in turn with ordinal string equality, and objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIpsecManual) As Boolean
            With objInfo
                If Me.EncryptionAlgorithmInfo.Equals(.EncryptionAlgorithmInfo) = False Then Return False
                If Me.AhAuthAlgorithmInfo.Equals(.AhAuthAlgorithmInfo) = False Then Return False
                If Me.SaManualRcvSaIndex.Equals(.SaManualRcvSaIndex) = False Then Return False
                If Me.SaManualSendSaIndex.Equals(.SaManualSendSaIndex) = False Then Return False
                If Me.ManualRcvEncKey.Equals(.ManualRcvEncKey) = False Then Return False
                If Me.ManualSendEncKey.Equals(.ManualSendEncKey) = False Then Return False
                If Me.ManualRcvAuthKey.Equals(.ManualRcvAuthKey) = False Then Return False
                If Me.ManualSendAuthKey.Equals(.ManualSendAuthKey) = False Then Return False

            End With
            Return True
        End Function
    End Class
End Namespace
