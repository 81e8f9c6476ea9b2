' Holds the NTP settings as strings so that XmlSerializer can write them under an Ntp element, and
' offers Boolean views for code that works with switches. The string properties are the serialized
' form. The XmlIgnore Is* properties read and write the same private fields, so a change made
' through one side shows on the other. Copy builds a new instance from the string properties and
' Equals compares them one by one, so a field added later has to be added to both. Two switch
' styles coexist here: Enable holds "True"/"False", while AutoTimeSetting and
' Ipv6ServerAddressAutoObtain hold the COMMON_ON and COMMON_OFF words.
Option Strict Off
Imports System
Imports System.Xml
Imports System.Xml.Serialization


Namespace AdminSetting.Network


    ''' <summary>
    ''' This class provides storage function and display function of network for Ntp tag.
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="Ntp")> Public Class CNtp

#Region "Variable Declare"

        ''' <summary>
        ''' Starts as "False" so that a new instance converts cleanly through IsEnable; the stored
        ''' text has to stay convertible to Boolean for that property to read it.
        ''' </summary>
        Private myEnable As String = "False"                'Whether the Ntp service can be used or not ("True" / "False").
        Private myIpv6ServerAddressAutoObtain As String = COMMON_OFF       'Using the name server address automatically obtained. "On"/"Off"
        Private myServerAddress As String = ""              'Setting the IP address of the NTP Server.
        ''' <summary>
        ''' The port is kept as text with no range check, so Equals treats "123" and "0123" as
        ''' different values.
        ''' </summary>
        Private myPortNo As String = ""                     'Setting the port number on which the Ntp Server is running.
        Private myAutoTimeSetting As String = COMMON_OFF

        Private myPollingTime As String = ""                'Setting the times that the machine will contact the NTP server
#End Region

#Region "Constant"

        ''' <summary>
        ''' These are exact, case-sensitive words that the On/Off fields and their Boolean views
        ''' agree on; "on" or "ON" reads as false.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

#End Region

        'ACCESSOR FOR PROPERTIES

#Region "Accessor"

        Public Property Enable() As String                'Whether the Ntp service can be used or not ("True" / "False").
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property Ipv6ServerAddressAutoObtain() As String                       'Using the name server address automatically obtained. ("On" / "Off").
            Get
                Return (Me.myIpv6ServerAddressAutoObtain)
            End Get
            Set(ByVal Value As String)
                Me.myIpv6ServerAddressAutoObtain = Value
            End Set
        End Property

        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property

        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        Public Property AutoTimeSetting() As String
            Get
                Return (Me.myAutoTimeSetting)
            End Get
            Set(ByVal Value As String)
                Me.myAutoTimeSetting = Value
            End Set
        End Property
        Public Property PollingTime() As String
            Get
                Return myPollingTime
            End Get
            Set(ByVal Value As String)
                myPollingTime = Value
            End Set
        End Property

#End Region

#Region "Function"

        ''' <summary>
        ''' Returns a new CNtp with every string property copied. .NET strings are immutable, so the
        ''' copy shares no changeable state with the source.
        ''' </summary>
        Public Function Copy() As CNtp

            Dim objInfo As New CNtp()

            With objInfo
                .Enable = Enable
                .Ipv6ServerAddressAutoObtain = Ipv6ServerAddressAutoObtain
                .ServerAddress = ServerAddress
                .PortNo = PortNo
                .AutoTimeSetting = AutoTimeSetting
                .PollingTime = PollingTime
            End With

            Return (objInfo)

        End Function

        ''' <summary>
        ''' Compares the six string properties in a fixed order with String.Equals, which is ordinal
        ''' and case-sensitive, and returns False at the first difference. objInfo must not be
        ''' Nothing. A property left as Nothing on this instance raises NullReferenceException when
        ''' its check is reached, while Nothing on the other side just gives False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CNtp) As Boolean

            With objInfo
                If Enable.Equals(.Enable) = False Then

                    Return (False)

                End If

                If Ipv6ServerAddressAutoObtain.Equals(.Ipv6ServerAddressAutoObtain) = False Then

                    Return (False)

                End If

                If ServerAddress.Equals(.ServerAddress) = False Then

                    Return (False)

                End If

                If PortNo.Equals(.PortNo) = False Then

                    Return (False)

                End If
                
                If AutoTimeSetting.Equals(.AutoTimeSetting) = False Then

                    Return (False)

                End If

                If PollingTime.Equals(.PollingTime) = False Then

                    Return (False)

                End If
            End With

            Return (True)

        End Function

        ''' <summary>
        ''' With Option Strict Off the getter converts the stored text to Boolean at run time.
        ''' "True" and "False" in any case convert, numeric text converts by zero or non-zero, and
        ''' other text such as "" fails the conversion. The setter stores the Boolean as the text
        ''' "True" or "False", which is the form Enable serializes.
        ''' </summary>
        <XmlIgnore()> Public Property IsEnable() As Boolean           ' Setting the change of the Ntp service.
            Get
                Return (Me.myEnable)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnable = Value
            End Set
        End Property

        <XmlIgnore()> Public Property IsAutoTimeSetting() As Boolean
            Get
                ' Normalizes a missing or empty value to COMMON_OFF and writes it back, so merely
                ' reading this property can change what AutoTimeSetting returns and what Equals
                ' compares. Example: after AutoTimeSetting = "", IsAutoTimeSetting reads False and
                ' AutoTimeSetting then returns "Off".
                If Me.myAutoTimeSetting Is Nothing OrElse Me.myAutoTimeSetting.Length = 0 Then

                    Me.myAutoTimeSetting = COMMON_OFF

                End If

                Dim verificationNode As Boolean = False

                ' Only the exact text "On" yields True; "on", "True" and every other text yield
                ' False.
                If Me.myAutoTimeSetting.Equals(COMMON_ON) Then

                    verificationNode = True

                Else

                    verificationNode = False

                End If

                Return (verificationNode)

            End Get
            Set(ByVal Value As Boolean)

                ' Writes one of the two constant words, so after any set the field holds exactly
                ' "On" or "Off".
                If Value Then

                    Me.myAutoTimeSetting = COMMON_ON

                Else

                    Me.myAutoTimeSetting = COMMON_OFF

                End If

            End Set
        End Property

        <XmlIgnore()> Public Property IsIpv6ServerAddressAutoObtain() As Boolean               ' Get or set the Ipv6 server address is automatic obtain or not
            Get
                ' Uses the same normalization as IsAutoTimeSetting: Nothing or "" becomes
                ' COMMON_OFF in the field before the comparison, so a read also rewrites the
                ' stored value.
                If Me.myIpv6ServerAddressAutoObtain Is Nothing OrElse Me.myIpv6ServerAddressAutoObtain.Length = 0 Then

                    Me.myIpv6ServerAddressAutoObtain = COMMON_OFF

                End If

                Dim verificationNode As Boolean = False

                If Me.myIpv6ServerAddressAutoObtain.Equals(COMMON_ON) Then

                    verificationNode = True

                Else

                    verificationNode = False

                End If

                Return (verificationNode)

            End Get
            Set(ByVal Value As Boolean)

                If Value Then

                    Me.myIpv6ServerAddressAutoObtain = COMMON_ON

                Else

                    Me.myIpv6ServerAddressAutoObtain = COMMON_OFF

                End If

            End Set
        End Property

#End Region

        'CONSTRUCTOR

#Region "New"

        ''' <summary>
        ''' XmlSerializer needs this public parameterless constructor; the field initializers supply
        ''' every default.
        ''' </summary>
        Public Sub New()
            MyBase.New()

        End Sub

#End Region
    End Class

End Namespace
