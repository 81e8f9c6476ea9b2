' Holds NTP client settings as strings for XML serialization, with Boolean views that translate
' them. Enable uses the text "True"/"False" through CBool and CStr. The automatic time adjustment
' and IPv6 server address flags use "On"/"Off" from the COMMON constants. Reading either On/Off
' view replaces a Nothing or empty field with Off, so a read can change what the string property,
' Copy and Equals see afterwards. Copy moves all six fields to a new instance, and Equals compares
' them in order and returns False at the first mismatch.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
	''' ----------------------------------------------------------------------------
	''' <summary>
	''' NTPクラス
	''' </summary>
	''' <remarks>
	''' </remarks>
	''' <history>
	''' Declared    2008/12/04
	''' </history>
	''' ----------------------------------------------------------------------------
	''' 
    <XmlType(TypeName:="Ntp")> _
    Public Class CNtp

        Public Sub New()

        End Sub

#Region " Member Variables "
        ''' <summary>
        ''' Uses the text "True"/"False", unlike the two On/Off fields below, because IsEnable
        ''' converts it with CBool and CStr.
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' Starts at Off. Only the exact text "On" reads as True in IsIpv6ServerAddressAutoObtain.
        ''' </summary>
        Private myIpv6ServerAddressAutoObtain As String = COMMON_OFF
        Private myServerAddress As String = ""
        Private myPortNo As String = ""
        Private myAutoTimeSetting As String = COMMON_OFF
        Private myPollingTime As String = ""
		''' <summary>時刻設定の自動調整 ON</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>時刻設定の自動調整 OFF</summary>
        Public Const COMMON_OFF As String = "Off"
#End Region

		''' Class名      : CNtp
		''' <summary>
		''' NTPクラス
		''' </summary>
		''' <remarks></remarks>
		''' <history>  
		''' </history> 

#Region " Properties "

		<XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
                ' Text that CBool cannot convert, such as an empty string set through Enable,
                ' throws InvalidCastException.
                Return CBool(myEnable)
			End Get
			Set(ByVal value As Boolean)
                myEnable = CStr(value)
			End Set
		End Property
        <XmlIgnore()> Public Property IsAutoTimeSetting() As Boolean
            Get
                ' Replaces a missing value with Off before comparing. For example, a value set to
                ' "" through AutoTimeSetting returns "Off" from AutoTimeSetting once this getter
                ' has run.
                If myAutoTimeSetting Is Nothing OrElse myAutoTimeSetting.Length = 0 Then
                    myAutoTimeSetting = COMMON_OFF
                End If
                ' String.Equals is ordinal, so "on" or "ON" read as False. Only the exact
                ' COMMON_ON text gives True.
                If myAutoTimeSetting.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes only the two constants, so after this setter the string form is always
                ' "On" or "Off".
                If value = True Then
                    myAutoTimeSetting = COMMON_ON
                Else
                    myAutoTimeSetting = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> Public Property IsIpv6ServerAddressAutoObtain() As Boolean
            Get
                ' Same normalization as IsAutoTimeSetting: a read turns Nothing or "" into "Off"
                ' in the stored field.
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

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property Ipv6ServerAddressAutoObtain() As String
            Get
                Return myIpv6ServerAddressAutoObtain
            End Get
            Set(ByVal Value As String)
                myIpv6ServerAddressAutoObtain = Value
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

        ''' <summary>
        ''' Raw text with no normalization. IsAutoTimeSetting is the only path that replaces an
        ''' empty value with Off.
        ''' </summary>
        Public Property AutoTimeSetting() As String
            Get
                Return myAutoTimeSetting
            End Get
            Set(ByVal Value As String)
                myAutoTimeSetting = Value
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

#Region " 公開メソッド "

		''' <summary>
		''' 複製処理。
		''' </summary>
		''' <returns>コピーした新しいオブジェクト</returns>
		''' <remarks>
		''' </remarks>
		''' <history>
		''' Declared    2008/12/04
		''' </history>
        Public Function Copy() As CNtp

            Dim objClone As New CNtp

			' Copies the raw strings, not the Boolean views. An empty AutoTimeSetting therefore
			' stays empty in the clone until one of the views is read on it.
			objClone.Enable = Enable
			objClone.Ipv6ServerAddressAutoObtain = Ipv6ServerAddressAutoObtain
			objClone.ServerAddress = ServerAddress
			objClone.PortNo = PortNo
			objClone.AutoTimeSetting = AutoTimeSetting
			objClone.PollingTime = PollingTime

			Return objClone
		End Function

		''' <summary>
		''' 比較処理。
		''' </summary>
		''' <returns>True：等しい False:等しくない</returns>
		''' <remarks>
		''' </remarks>
		''' <history>
		''' Declared    2008/12/04
		''' </history>
        ''' <param name="objInfo">比較対象</param>
        Public Function Equals(ByVal objInfo As CNtp) As Boolean

			' A Nothing argument throws NullReferenceException at the first member access below.
			With objInfo


				If Not Enable.Equals(.Enable) Then Return False
				If Not Ipv6ServerAddressAutoObtain.Equals(.Ipv6ServerAddressAutoObtain) Then Return False
				If Not ServerAddress.Equals(.ServerAddress) Then Return False
				If Not PortNo.Equals(.PortNo) Then Return False
				' Ordinal string comparison. An original holding "" and a copy turned into "Off"
				' by a read of IsAutoTimeSetting compare as different here.
				If Not AutoTimeSetting.Equals(.AutoTimeSetting) Then Return False
				If Not PollingTime.Equals(.PollingTime) Then Return False

			End With

			' Reached only when all six fields match.
			Return True
		End Function

#End Region

	End Class
End Namespace
