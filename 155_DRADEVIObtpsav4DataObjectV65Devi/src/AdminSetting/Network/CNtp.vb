' Holds time-server settings as strings for XmlSerializer under the element name Ntp. Two
' conventions exist side by side. Enable holds "True"/"False" and is read through IsEnable by VB
' Boolean conversion. AutoTimeSetting and Ipv6ServerAddressAutoObtain hold COMMON_ON/COMMON_OFF
' text and are read through properties that treat null or empty as off. Copy and Equals cover all
' six fields and depend on the non-null defaults set by the constructor.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(TypeName:="Ntp")> _
    Public Class CNtp

        Private myEnable As String
        Private myIpv6ServerAddressAutoObtain As String
        Private myServerAddress As String
        Private myPortNo As String
        ''' <summary>
        ''' Holds COMMON_ON or COMMON_OFF; IsAutoTimeSetting is its Boolean view.
        ''' </summary>
        Private myAutoTimeSetting As String
        Private myPollingTime As String

#Region "Constant"
        ''' <summary>
        ''' Text values for the On/Off fields; the match against COMMON_ON is exact, so "on" reads
        ''' as off.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

#End Region

#Region "Propaty"

        Public Property Enable As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property Ipv6ServerAddressAutoObtain As String
            Get
                Return myIpv6ServerAddressAutoObtain
            End Get
            Set(ByVal value As String)
                myIpv6ServerAddressAutoObtain = value
            End Set
        End Property

        Public Property ServerAddress As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal value As String)
                myServerAddress = value
            End Set
        End Property

        Public Property PortNo As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        Public Property AutoTimeSetting As String
            Get
                Return myAutoTimeSetting
            End Get
            Set(ByVal value As String)
                myAutoTimeSetting = value
            End Set
        End Property

        Public Property PollingTime As String
            Get
                Return myPollingTime
            End Get
            Set(ByVal value As String)
                myPollingTime = value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Every field starts non-null: Enable as "False", both On/Off fields as COMMON_OFF, and
        ''' the rest as empty text.
        ''' </summary>
        Public Sub New()
            'Member t@[
            myEnable = "False"
            myIpv6ServerAddressAutoObtain = COMMON_OFF
            myServerAddress = ""
            myPortNo = ""
            myAutoTimeSetting = COMMON_OFF
            myPollingTime = ""
        End Sub

        ''' <summary>
        ''' All fields are strings, so plain assignment gives a fully independent copy.
        ''' </summary>
        Public Function Copy() As CNtp
            Dim objCopy As New CNtp
            With objCopy

                .Enable = Me.Enable
                .Ipv6ServerAddressAutoObtain = Me.Ipv6ServerAddressAutoObtain
                .ServerAddress = Me.ServerAddress
                .PortNo = Me.PortNo
                .AutoTimeSetting = Me.AutoTimeSetting
                .PollingTime = Me.PollingTime

            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' Returns False at the first of the six fields that differs, using ordinal, case-sensitive
        ''' string comparison; objInfo and Me's fields must be non-null.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CNtp) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.Ipv6ServerAddressAutoObtain.Equals(.Ipv6ServerAddressAutoObtain) = False Then
                    Return False
                End If
                If Me.ServerAddress.Equals(.ServerAddress) = False Then
                    Return False
                End If
                If Me.PortNo.Equals(.PortNo) = False Then
                    Return False
                End If
                If Me.AutoTimeSetting.Equals(.AutoTimeSetting) = False Then
                    Return False
                End If
                If Me.PollingTime.Equals(.PollingTime) = False Then
                    Return False
                End If

            End With
            Return True
        End Function

        ''' <summary>
        ''' Boolean view of Enable, skipped in XML. Reading converts the string by VB rules, so
        ''' "True"/"False" work but "On"/"Off" would throw InvalidCastException. Writing stores
        ''' "True" or "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable As Boolean
            Get
                Return myEnable
            End Get
            Set(value As Boolean)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Reading first repairs a null or empty field to COMMON_OFF, so a get can change the
        ''' stored value, and with it what gets serialized and what Equals sees. Only the exact text
        ''' COMMON_ON yields True: "On" gives True, while "True" or "on" gives False. Writing stores
        ''' COMMON_ON or COMMON_OFF.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsAutoTimeSetting As Boolean
            Get
                ' Nothing and empty are checked in separate steps because reading Length on
                ' Nothing would throw.
                If myAutoTimeSetting Is Nothing Then
                    myAutoTimeSetting = COMMON_OFF
                Else
                    If myAutoTimeSetting.Length = 0 Then
                        myAutoTimeSetting = COMMON_OFF
                    End If
                End If
                If myAutoTimeSetting.Equals(COMMON_ON) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                If value = True Then
                    myAutoTimeSetting = COMMON_ON
                Else
                    myAutoTimeSetting = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same normalize-then-compare logic as IsAutoTimeSetting, applied to
        ''' Ipv6ServerAddressAutoObtain.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsIpv6ServerAddressAutoObtain As Boolean
            Get
                If myIpv6ServerAddressAutoObtain Is Nothing Then
                    myIpv6ServerAddressAutoObtain = COMMON_OFF
                Else
                    If myIpv6ServerAddressAutoObtain.Length = 0 Then
                        myIpv6ServerAddressAutoObtain = COMMON_OFF
                    End If
                End If
                If myIpv6ServerAddressAutoObtain.Equals(COMMON_ON) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                If value = True Then
                    myIpv6ServerAddressAutoObtain = COMMON_ON
                Else
                    myIpv6ServerAddressAutoObtain = COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
