' Holds the NTP client settings as serializable strings. Copy and Equals cover the same six
' members in the same order. IsEnable goes through CBool on "True"/"False" text, while
' IsAutoTimeSetting and IsIpv6ServerAddressAutoObtain map to the On/Off constants, so the flags in
' this class use two different text forms. The On/Off getters also write Off back into an empty or
' Nothing field, so merely reading them can change what Equals and serialization see.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(TypeName:="Ntp")> _
    Public Class CNtp
#Region "Constants"
        ''' <summary>
        ''' Text form for AutoTimeSetting and Ipv6ServerAddressAutoObtain. Enable uses
        ''' "True"/"False" instead.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
#End Region

#Region "Constructors"
        Public Sub New()
        End Sub
#End Region

#Region "Methods"

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CNtp
            ' All six members are strings, so assigning them one by one gives an independent copy.
            Dim Obj As New CNtp
            With Obj
                .Enable = Me.Enable
                .Ipv6ServerAddressAutoObtain = Me.Ipv6ServerAddressAutoObtain
                .ServerAddress = Me.ServerAddress
                .PortNo = Me.PortNo
                .AutoTimeSetting = Me.AutoTimeSetting
                .PollingTime = Me.PollingTime

            End With
            Return Obj
        End Function

        ''' <summary>
        ''' Overloads, used only for a CNtp-typed argument. Returns False at the first mismatch.
        ''' Strings are compared ordinally, so "on" and "On" differ, and Me's members must not be
        ''' Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CNtp) As Boolean
            Dim tmpObjInfo As CNtp = objInfo 'キャスト

            If Not Me.Enable.Equals(tmpObjInfo.Enable) Then
                Return False
            End If
            If Not Me.Ipv6ServerAddressAutoObtain.Equals(tmpObjInfo.Ipv6ServerAddressAutoObtain) Then
                Return False
            End If
            If Not Me.ServerAddress.Equals(tmpObjInfo.ServerAddress) Then
                Return False
            End If
            If Not Me.PortNo.Equals(tmpObjInfo.PortNo) Then
                Return False
            End If
            If Not Me.AutoTimeSetting.Equals(tmpObjInfo.AutoTimeSetting) Then
                Return False
            End If
            If Not Me.PollingTime.Equals(tmpObjInfo.PollingTime) Then
                Return False
            End If

            Return True

        End Function


#End Region

#Region "Properties"

        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' Parsed by IsEnable with CBool, not against the On/Off constants.
        ''' </summary>
        Private myEnable As String = "False"

        ''' <summary>
        ''' Ipv6ServerAddressAutoObtain
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Ipv6ServerAddressAutoObtain() As String
            Get
                Return myIpv6ServerAddressAutoObtain
            End Get
            Set(ByVal Value As String)
                myIpv6ServerAddressAutoObtain = Value
            End Set
        End Property
        Private myIpv6ServerAddressAutoObtain As String = COMMON_OFF

        ''' <summary>
        ''' ServerAddress
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property
        Private myServerAddress As String = ""

        ''' <summary>
        ''' PortNo
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property
        Private myPortNo As String = ""

        ''' <summary>
        ''' AutoTimeSetting
        ''' </summary>
        ''' <remarks></remarks>
        Public Property AutoTimeSetting() As String
            Get
                Return myAutoTimeSetting
            End Get
            Set(ByVal Value As String)
                myAutoTimeSetting = Value
            End Set
        End Property
        Private myAutoTimeSetting As String = COMMON_OFF

        ''' <summary>
        ''' PollingTime
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PollingTime() As String
            Get
                Return myPollingTime
            End Get
            Set(ByVal Value As String)
                myPollingTime = Value
            End Set
        End Property
        ''' <summary>
        ''' PollingTime, like ServerAddress and PortNo, is free text with no range check in this
        ''' class.
        ''' </summary>
        Private myPollingTime As String = ""

        ''' <summary>
        ''' IsEnable
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool throws InvalidCastException for empty or non-Boolean, non-numeric text,
                ' such as "On".
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                myEnable = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' IsAutoTimeSetting
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsAutoTimeSetting() As Boolean
            Get
                ' Normalises Nothing or empty to Off and stores it. For example, with
                ' AutoTimeSetting = "", reading this property sets the field to "Off" and returns
                ' False, and later serialization or Equals then sees "Off".
                If myAutoTimeSetting Is Nothing OrElse myAutoTimeSetting.Length = 0 Then
                    myAutoTimeSetting = COMMON_OFF
                End If
                ' Only the exact text On gives True. Any other value, such as "on" or "True",
                ' gives False and stays stored as it was.
                If myAutoTimeSetting.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes only On or Off, so after a Boolean set the string property always holds
                ' one of the constants.
                If value = True Then
                    myAutoTimeSetting = COMMON_ON
                Else
                    myAutoTimeSetting = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' IsIpv6ServerAddressAutoObtain
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsIpv6ServerAddressAutoObtain() As Boolean
            Get
                ' Same write-back as IsAutoTimeSetting: a Nothing or empty field becomes Off when
                ' read.
                If myIpv6ServerAddressAutoObtain Is Nothing OrElse myIpv6ServerAddressAutoObtain.Length = 0 Then
                    myIpv6ServerAddressAutoObtain = COMMON_OFF
                End If
                If myIpv6ServerAddressAutoObtain.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myIpv6ServerAddressAutoObtain = COMMON_ON
                Else
                    myIpv6ServerAddressAutoObtain = COMMON_OFF
                End If
            End Set
        End Property
#End Region
    End Class
End Namespace
