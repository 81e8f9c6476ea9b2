' Describes FTP server settings under the XML type name Ftpd: an enable flag, a nested
' print-password-change object, a PORT-command security flag and a command-prohibition mode. Two
' value sets sit side by side. Enable is parsed with CType as "True"/"False", while
' PortCommandSecurity uses the "On"/"Off" constants. CommandProhibition has no Boolean wrapper;
' its constants are Common_Off, its default, and the two Prohibition_ values, none of them
' enforced. Copy clones the nested object, and Equals compares all four members in order.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter


#Region "CFtpd"
	''' <summary>情報クラス/無し</summary>
	''' <remarks></remarks>
Namespace AdminSetting.Network
	<System.Xml.Serialization.XmlTypeAttribute(TypeName:="Ftpd")> _
	Public Class CFtpd 
#Region " Declaration "
		''' <summary> Off </summary>
		Public Const Common_Off As String = "Off"
		''' <summary> On </summary>
		Public Const Common_On As String = "On"
		''' <summary> Pasv,Epsvのコマンドだけを拒否</summary>
		Public Const Prohibition_Pasv_Epsv As String = "Pasv_Epsv"
		''' <summary> Port,Eprtのコマンドだけを拒否</summary>
		Public Const Prohibition_Port_Eprt As String = "Port_Eprt"
#End Region

#Region " Variable "
		''' <summary>Ftpd設定値</summary>
		Private myEnable As String = "False"
		''' <summary>Ftpd印刷時パスワード変更設定</summary>
		Private myFtpPrintPasswordChange As CFtpPrintPasswordChange = New CFtpPrintPasswordChange
		''' <summary> PORTコマンドのセキュリティ設定 </summary>
		Private myPortCommandSecurity As String = Common_Off
		''' <summary> コマンド拒否の設定 </summary>
		Private myCommandProhibition As String = Common_Off
#End Region
#Region " Property "
		''' <summary>Ftpd設定値</summary>
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				' Enable defaults to "False", matching what IsEnable's setter writes.
				myEnable = Value
			End Set
		End Property
		''' <summary>Ftpd印刷時パスワード変更設定</summary>
		Public Property FtpPrintPasswordChange() As CFtpPrintPasswordChange
			Get
				Return myFtpPrintPasswordChange
			End Get
			Set(ByVal Value As CFtpPrintPasswordChange)
				' Copy and Equals dereference this object, so Nothing here makes them throw.
				myFtpPrintPasswordChange = Value
			End Set
		End Property
		''' <summary> PORTコマンドのセキュリティ設定 </summary>
		Public Property PortCommandSecurity() As String
			Get
				Return myPortCommandSecurity
			End Get
			Set(ByVal Value As String)
				' PortCommandSecurity starts as "Off", unlike the wide-area flag in CBonjour,
				' which starts empty.
				myPortCommandSecurity = Value
			End Set
		End Property
		''' <summary> コマンド拒否の設定 </summary>
		Public Property CommandProhibition() As String
			Get
				Return myCommandProhibition
			End Get
			Set(ByVal Value As String)
				' Any text is stored. The Prohibition_ constants name the commands to refuse, and
				' Common_Off is the default.
				myCommandProhibition = Value
			End Set
		End Property

#End Region
#Region " Constructor "
		''' <summary>
		''' デフォルトコンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
		End Sub
#End Region
#Region " ToString "
		''' <summary>
		''' このインスタンスの複製を作成する
		''' </summary>
		''' <returns>複製したインスタンス</returns>
		''' <remarks></remarks>
		Public Function Copy() As CFtpd
			Dim cInfo As New CFtpd

			cInfo.Enable = Me.Enable
			' The password-change object is cloned, so editing the copy does not change the
			' original.
			cInfo.FtpPrintPasswordChange = Me.FtpPrintPasswordChange.Copy()
			cInfo.PortCommandSecurity = Me.PortCommandSecurity
			cInfo.CommandProhibition = Me.CommandProhibition
			Return cInfo
		End Function
		''' <summary>
		''' The comparison is ordinal, so "on" and "On" differ. objInfo must not be Nothing.
		''' </summary>
		Public Function Equals(ByVal objInfo As CFtpd) As Boolean
			With objInfo
				If Me.Enable.Equals(.Enable) = False Then Return False
				If Me.FtpPrintPasswordChange.Equals(.FtpPrintPasswordChange) = False Then Return False
				If Me.PortCommandSecurity.Equals(.PortCommandSecurity) = False Then Return False
				If Me.CommandProhibition.Equals(.CommandProhibition) = False Then Return False
			End With
			Return True
		End Function
#End Region
#Region " Property "
		''' <summary>Ftpd設定値</summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' CType parses "True" or "False" in any case, or numeric text; other text throws
				' InvalidCastException.
				Return CType(myEnable, Boolean)
			End Get
			Set(ByVal Value As Boolean)
				myEnable = CType(Value, String)
			End Set
		End Property

		''' <summary> PORTコマンドのセキュリティ設定 </summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsPortCommandSecurity() As Boolean
			Get
				' The field starts as "Off", so this rewrite applies only after a caller or the
				' deserializer stores empty or Nothing; it then persists "Off".
				If String.IsNullOrEmpty(myPortCommandSecurity) Then
					myPortCommandSecurity = Common_Off
				End If

				' Only the exact text "On" is True.
				If myPortCommandSecurity.Equals(Common_On) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				If value Then
					myPortCommandSecurity = Common_On
				Else
					myPortCommandSecurity = Common_Off
				End If
			End Set
		End Property
#End Region
	End Class
End Namespace
#End Region
