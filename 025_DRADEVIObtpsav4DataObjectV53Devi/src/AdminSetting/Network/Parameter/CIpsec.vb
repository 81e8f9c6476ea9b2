' Gathers the IPsec configuration into one XML-serializable root: an On/Off switch plus eight
' child setting objects, all of which the constructor creates, so a new instance has no Nothing
' children. Copy rebuilds the tree through each child's own Copy. Equals has each child compare
' itself with the matching child of the other object and stops at the first difference. IsEnable
' is an unserialized Boolean view over the same Enable text, so only the "On"/"Off" string reaches
' XML.
Namespace AdminSetting.Network.Parameter
    <Xml.Serialization.XmlType(TypeName:="Ipsec")> _
    Public Class CIpsec
        Private myEnable As String
        Private myIke As CIke
        Private myIke1 As CIke1
        Private myIke2 As CIke2
        Private myIpsecSa As CIpsecSa
        Private myCorrespondencePartAddress As CCorrespondencePartAddress
        Private myProtocolAssign As CProtocolAssign
        Private myIpsecPolicy As CIpsecPolicy
        Private myIpsecError As CIpsecError
        Private Const Enable_On = "On"
        Private Const Enable_Off = "Off"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore leaves Ike out of XML, so an instance read back by XmlSerializer holds the
        ''' fresh CIke made by the constructor. Copy and Equals still include Ike.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property Ike() As CIke
            Get
                Return myIke
            End Get
            Set(ByVal Value As CIke)
                myIke = Value
            End Set
        End Property

        Public Property Ike1() As CIke1
            Get
                Return myIke1
            End Get
            Set(ByVal Value As CIke1)
                myIke1 = Value
            End Set
        End Property

        Public Property Ike2() As CIke2
            Get
                Return myIke2
            End Get
            Set(ByVal Value As CIke2)
                myIke2 = Value
            End Set
        End Property

        Public Property IpsecSa() As CIpsecSa
            Get
                Return myIpsecSa
            End Get
            Set(ByVal Value As CIpsecSa)
                myIpsecSa = Value
            End Set
        End Property

        Public Property CorrespondencePartAddress() As CCorrespondencePartAddress
            Get
                Return myCorrespondencePartAddress
            End Get
            Set(ByVal Value As CCorrespondencePartAddress)
                myCorrespondencePartAddress = Value
            End Set
        End Property

        Public Property ProtocolAssign() As CProtocolAssign
            Get
                Return myProtocolAssign
            End Get
            Set(ByVal Value As CProtocolAssign)
                myProtocolAssign = Value
            End Set
        End Property

        Public Property IpsecPolicy() As CIpsecPolicy
            Get
                Return myIpsecPolicy
            End Get
            Set(ByVal Value As CIpsecPolicy)
                myIpsecPolicy = Value
            End Set
        End Property

        Public Property IpsecError() As CIpsecError
            Get
                Return myIpsecError
            End Get
            Set(ByVal Value As CIpsecError)
                myIpsecError = Value
            End Set
        End Property

        ''' <summary>
        ''' Copy and Equals dereference each child without a check, so both rely on every child
        ''' being non-null. That holds from construction onward unless one of the setters is given
        ''' Nothing.
        ''' </summary>
        Public Sub New()
			myEnable = Enable_On
            myIke = New CIke()
            myIke1 = New CIke1()
			myIke2 = New CIke2()
			myIpsecSa = New CIpsecSa()
			myCorrespondencePartAddress = New CCorrespondencePartAddress()
			myProtocolAssign = New CProtocolAssign()
			myIpsecPolicy = New CIpsecPolicy()
            myIpsecError = New CIpsecError()
        End Sub

        ''' <summary>
        ''' The new object's constructor first builds default children, and each is then replaced by
        ''' the result of the source child's Copy, so the clone does not hold the source's child
        ''' instances. For IpsecPolicy and IpsecError, those Copy calls clone their lists item by
        ''' item.
        ''' </summary>
        Public Function Copy() As CIpsec
            Dim objResult As CIpsec
            objResult = New CIpsec()
            With objResult
                .Enable = Me.Enable
                .Ike = Me.Ike.Copy
                .Ike1 = Me.Ike1.Copy
                .Ike2 = Me.Ike2.Copy()
				.IpsecSa = Me.IpsecSa.Copy
				.CorrespondencePartAddress = Me.CorrespondencePartAddress.Copy
				.ProtocolAssign = Me.ProtocolAssign.Copy
				.IpsecPolicy = Me.IpsecPolicy.Copy
                .IpsecError = Me.IpsecError.Copy
            End With
            Return objResult
        End Function

        ''' <summary>
        ''' Returns False at the first child that reports a difference, with Enable compared as
        ''' exact ordinal text, so "On" and "on" differ. objInfo must not be Nothing, since its
        ''' members are read without a check.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CIpsec) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.Ike.Equals(.Ike) = False Then Return False
                If Me.Ike1.Equals(.Ike1) = False Then Return False
                If Me.Ike2.Equals(.Ike2) = False Then Return False
				If Me.IpsecSa.Equals(.IpsecSa) = False Then Return False
				If Me.CorrespondencePartAddress.Equals(.CorrespondencePartAddress) = False Then Return False
				If Me.ProtocolAssign.Equals(.ProtocolAssign) = False Then Return False
				If Me.IpsecPolicy.Equals(.IpsecPolicy) = False Then Return False
                If Me.IpsecError.Equals(.IpsecError) = False Then Return False
            End With
            Return True
        End Function

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Enable set to "Off", to "" or to Nothing reads as False here without raising an
                ' error. The setter below writes only "On" or "Off".
                If Me.myEnable = Enable_On Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.myEnable = Enable_On
                Else
                    Me.myEnable = Enable_Off
                End If
            End Set
        End Property
    End Class
End Namespace
