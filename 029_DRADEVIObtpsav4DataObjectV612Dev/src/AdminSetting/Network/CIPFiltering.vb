' Holds the IP address and packet filtering part of a network admin setting as an XML-serializable
' object named Filtering. It combines IPv4 and IPv6 admission and rejection children, a packet
' filtering child and two On/Off switch texts. The constructor fills every serialized member with
' a new child object or "Off", so Copy and Equals can call into each child of a freshly built
' instance without null checks. Copy and Equals walk the same seven serialized members in the same
' order and hand each child to its own Copy or Equals. The Boolean Is... properties are XmlIgnore
' views over the stored switch text, and the two check-data properties sit outside XML and outside
' Copy and Equals.
Imports System.Xml.Serialization
Namespace AdminSetting.Network
    ''' <summary>
    ''' FilteringDataObects
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="Filtering")> _
    Public Class CIPFiltering

        ''' -----------------------------------------------------------------------------
        ''' Project	 : DataObject
        ''' Class	 : Filtering
        ''' 
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' ContensDataObects
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------

#Region "CONST"
        ''' <summary>
        ''' COMMON_ON and COMMON_OFF are the only two texts the Boolean views write into the switch
        ''' fields, and the getters treat only the exact, case-sensitive text "On" as enabled.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
#End Region

#Region "constructor"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' constructor
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Sub New()
            ' Every child object is created here because Copy and Equals dereference each one
            ' directly; if a member is later set to Nothing, those calls throw.
            myAdmission = New Parameter.CAdmission()
            myRejection = New Parameter.CRejection()
            myIPv6Admission = New Parameter.CIPv6Admission()
            myIPv6Rejection = New Parameter.CIPv6Rejection()
            ' Both switches start as "Off", the same value the Boolean getters fall back to when
            ' the text is missing.
            myIPAddressFilteringEnable = COMMON_OFF
            myPacketFilteringEnable = COMMON_OFF
            myPacketFiltering = New Parameter.CPacketFiltering()
        End Sub


#End Region

#Region "method"

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Function Copy() As CIPFiltering
            ' Builds a fresh default instance and then overwrites each serialized member. Child
            ' objects go through their own Copy so the clone does not share them with this
            ' instance, and strings are assigned directly because .NET strings are immutable.
            Dim objInfo As New CIPFiltering
            With objInfo
                .Admission = Me.Admission.Copy()
                .Rejection = Me.Rejection.Copy()
                .IPv6Admission = Me.IPv6Admission.Copy()
                .IPv6Rejection = Me.IPv6Rejection.Copy()
                .IPAddressFilteringEnable = Me.IPAddressFilteringEnable
                .PacketFilteringEnable = Me.PacketFilteringEnable
                ' The two packet-filter check-data fields are not assigned here, so the clone
                ' keeps them as Nothing even when the source holds values.
                .PacketFiltering = Me.PacketFiltering.Copy()
            End With

            Return objInfo
        End Function


        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CIPFiltering) As Boolean
            ' Compares the seven serialized members in the order Copy copies them and returns
            ' False at the first difference. objInfo must not be Nothing, and each of this
            ' instance's members must be non-null, because each check calls Equals on them
            ' directly. The switch texts compare exactly and case-sensitively, so "off" and "Off"
            ' differ.
            With objInfo
                If Not (Me.Admission.Equals(.Admission)) Then
                    Return False
                End If
                If Not (Me.Rejection.Equals(.Rejection)) Then
                    Return False
                End If
                If Not (Me.IPv6Admission.Equals(.IPv6Admission)) Then
                    Return False
                End If
                If Not (Me.IPv6Rejection.Equals(.IPv6Rejection)) Then
                    Return False
                End If
                If Not (Me.IPAddressFilteringEnable.Equals(.IPAddressFilteringEnable)) Then
                    Return False
                End If
                If Not (Me.PacketFilteringEnable.Equals(.PacketFilteringEnable)) Then
                    Return False
                End If
                If Not (Me.PacketFiltering.Equals(.PacketFiltering)) Then
                    Return False
                End If
            End With
            ' Reached only when all seven members matched; the two check-data fields play no part
            ' in equality.
            Return True

        End Function
#End Region

#Region "Property"

        ''' <summary>
        ''' The serialized child members are plain reference holders, so a caller that assigns one
        ''' keeps sharing that object with this instance until Copy is used.
        ''' </summary>
        Private myAdmission As Parameter.CAdmission
        Public Property Admission() As Parameter.CAdmission
            Get
                Return myAdmission
            End Get
            Set(ByVal value As Parameter.CAdmission)
                myAdmission = value
            End Set
        End Property

        Private myRejection As Parameter.CRejection
        Public Property Rejection() As Parameter.CRejection
            Get
                Return myRejection
            End Get
            Set(ByVal value As Parameter.CRejection)
                myRejection = value
            End Set
        End Property

        Private myIPv6Admission As Parameter.CIPv6Admission
        Public Property IPv6Admission() As Parameter.CIPv6Admission
            Get
                Return myIPv6Admission
            End Get
            Set(ByVal value As Parameter.CIPv6Admission)
                myIPv6Admission = value
            End Set
        End Property

        Private myIPv6Rejection As Parameter.CIPv6Rejection
        Public Property IPv6Rejection() As Parameter.CIPv6Rejection
            Get
                Return myIPv6Rejection
            End Get
            Set(ByVal value As Parameter.CIPv6Rejection)
                myIPv6Rejection = value
            End Set
        End Property


        ''' <summary>
        ''' Raw On/Off text of the IP address filter switch, serialized to XML;
        ''' IsIPAddressFilteringEnable reads and writes this same field.
        ''' </summary>
        Private myIPAddressFilteringEnable As String
        Public Property IPAddressFilteringEnable() As String
            Get
                Return myIPAddressFilteringEnable
            End Get
            Set(ByVal value As String)
                myIPAddressFilteringEnable = value
            End Set
        End Property


        Private myPacketFilteringEnable As String
        Public Property PacketFilteringEnable() As String
            Get
                Return myPacketFilteringEnable
            End Get
            Set(ByVal value As String)
                myPacketFilteringEnable = value
            End Set
        End Property
        Private myPacketFiltering As Parameter.CPacketFiltering
        Public Property PacketFiltering() As Parameter.CPacketFiltering
            Get
                Return myPacketFiltering
            End Get
            Set(ByVal value As Parameter.CPacketFiltering)
                myPacketFiltering = value
            End Set
        End Property


        ''' <summary>
        ''' The Boolean view is kept out of XML so the switch is serialized only once, as text.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsIPAddressFilteringEnable() As Boolean
            Get
                ' A missing or empty value is rewritten to "Off" before the test, so reading this
                ' property can change the stored text and what Equals and serialization see
                ' afterwards. Example: a value deserialized as "" reads False and is left stored
                ' as "Off".
                If myIPAddressFilteringEnable Is Nothing OrElse myIPAddressFilteringEnable = String.Empty Then
                    myIPAddressFilteringEnable = COMMON_OFF
                End If
                ' Only the exact text "On" is true; "on", "True" or any other text reads False and
                ' is left unchanged.
                If myIPAddressFilteringEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myIPAddressFilteringEnable = COMMON_ON
                Else
                    myIPAddressFilteringEnable = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same normalize-then-test rule as IsIPAddressFilteringEnable, applied to the packet
        ''' filtering switch.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsPacketFilteringEnable() As Boolean
            Get
                If myPacketFilteringEnable Is Nothing OrElse myPacketFilteringEnable = String.Empty Then
                    myPacketFilteringEnable = COMMON_OFF
                End If
                If myPacketFilteringEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myPacketFilteringEnable = COMMON_ON
                Else
                    myPacketFilteringEnable = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' The check-result holders are excluded from XML and are not touched by the constructor,
        ''' Copy or Equals, so they stay Nothing until they are assigned.
        ''' </summary>
        Private myPacketFilteringTotalNGData As Parameter.CPacketFilterDataCheck
        <XmlIgnore()> _
        Public Property GetPacketFilteringTotalNGData() As Parameter.CPacketFilterDataCheck
            Get
                ' Returns a copy so callers cannot alter the stored object; reading before any
                ' assignment calls Copy on Nothing and throws a NullReferenceException.
                Return myPacketFilteringTotalNGData.Copy
            End Get
            Set(ByVal value As Parameter.CPacketFilterDataCheck)
                ' Stores a copy of the given object so later changes made by the caller do not
                ' reach this instance; passing Nothing throws.
                myPacketFilteringTotalNGData = value.Copy
            End Set
        End Property
        Private myPacketFilteringTotalOKData As Parameter.CPacketFilterDataCheck
        <XmlIgnore()> _
        Public Property GetPacketFilteringTotalOKData() As Parameter.CPacketFilterDataCheck
            Get
                ' Follows the same copy-on-read rule as the NG data, so the stored object is never
                ' handed out directly.
                Return myPacketFilteringTotalOKData.Copy
            End Get
            Set(ByVal value As Parameter.CPacketFilterDataCheck)
                ' Copy-on-write, matching the NG data setter; passing Nothing throws here as well.
                myPacketFilteringTotalOKData = value.Copy
            End Set
        End Property

#End Region

    End Class

End Namespace
