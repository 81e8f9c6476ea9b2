' Keeps the SSDP switch and its multicast TTL as strings that serialize under the type name
' SsdpSetting. Copy and Equals handle the two strings, and IsEnableSsdp gives a Boolean view of
' the switch text.
Namespace AdminSetting.Network
	<System.Xml.Serialization.XmlType(TypeName:="SsdpSetting")> Public Class CSsdpSetting
		''' <summary>
		''' 共通選択(On/Off)
		''' </summary>
		Private Const COMMON_ON As String = "On"
		''' <summary>
		''' Only the exact text COMMON_ON reads as enabled. COMMON_OFF is what the Boolean setter
		''' writes for False.
		''' </summary>
		Private Const COMMON_OFF As String = "Off"

		''' <summary>
		''' SSDP使用(On/Off)
		''' </summary>
		Private myEnableSsdp As String = ""
		''' <summary>
		''' マルチキャストTTL値(1～255)
		''' </summary>
		Private myMulticastTtlValue As String = "1"

		Public Property EnableSsdp() As String
			Get
				Return myEnableSsdp
			End Get
			Set(ByVal Value As String)
				myEnableSsdp = Value
			End Set
		End Property
		''' <summary>
		''' The TTL is kept and compared as text, so "1" and "01" differ in Equals.
		''' </summary>
		Public Property MulticastTtlValue() As String
			Get
				Return myMulticastTtlValue
			End Get
			Set(ByVal Value As String)
				myMulticastTtlValue = Value
			End Set
		End Property

		Public Sub New()

		End Sub

        Public Function Copy() As CSsdpSetting
            With Me
                Dim SsdpSettingValue As New CSsdpSetting

                SsdpSettingValue.EnableSsdp = .EnableSsdp

                SsdpSettingValue.MulticastTtlValue = .MulticastTtlValue

                Return SsdpSettingValue
            End With
        End Function


        ''' <summary>
        ''' objInfo must not be Nothing, and neither may this object's two strings, because their
        ''' Equals is called directly.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSsdpSetting) As Boolean
            With objInfo
                If (Not (Me.EnableSsdp.Equals(.EnableSsdp))) Then
                    Return False
                End If

                If (Not (Me.MulticastTtlValue.Equals(.MulticastTtlValue))) Then
                    Return False
                End If
            End With
            Return True
        End Function

        <System.Xml.Serialization.XmlIgnore()> Public Property IsEnableSsdp() As Boolean
            Get
                ' A new object starts with an empty string, which this check maps to False before
                ' the comparison below.
                If (myEnableSsdp Is Nothing) OrElse (myEnableSsdp.Length = 0) Then
                    Return False
                End If
                ' String.Equals is ordinal, so "on" or "ON" reads as False.
                If myEnableSsdp.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    'enableがTrueの場合、"On"をセットする
                    myEnableSsdp = COMMON_ON
                Else
                    myEnableSsdp = COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
