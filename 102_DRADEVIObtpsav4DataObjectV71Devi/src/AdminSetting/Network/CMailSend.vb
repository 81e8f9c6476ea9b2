' Holds the SMTP mail-sending settings as strings and nested parameter objects, serialized under
' the XML type name MailSend. The constructor gives every field a value, so Copy and Equals can
' call members on each property without a null check as long as nothing later assigns Nothing.
' Copy builds a new instance and duplicates nested objects through their own Copy, while Equals
' walks the same fields in the same order. The Is-prefixed Boolean properties and EnableEncryption
' are views over the same backing strings, so changing one changes what Enable, ScanSending,
' StatusNotify, TotalCounterNotify or EncryptionSetting hold.
Imports System
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
	''' <summary>
	''' メール送信設定のデータオブジェクトを表します
	''' </summary>
	<XmlType(TypeName := "MailSend")> _
	Public Class CMailSend

		''' <summary>
		''' This field and myScanSending, myStatusNotify and myTotalCounterNotify store flags as
		''' text; the Boolean properties near the end read and write them through VB's implicit
		''' String/Boolean conversion.
		''' </summary>
		Private myEnable As String
		Private myScanSending As String
		Private myServerAddress As String
		Private myPortNo As String
		Private myFrom As String
		Private myReplyTo As String
		Private myVerificationStrength As CVerificationStrength
		Private myEncryptionSetting As String
		Private mySslTslPortNo As String
		Private myStatusNotify As String
		Private myTotalCounterNotify As String
		Private myMdn As CMdn
		Private myAuthentication As CMailSendAuthentication
		Private myTimeOut As String
		Private mySMTPServerLoadReductionSetting As String
		Private myServerLimit As CServerLimit
		Private myBinaryDivision As CBinaryDivision


        ''' <summary>
        ''' Accepted EncryptionSetting values; EnableEncryption treats only ENCRYPTIONTYPE_OFF as
        ''' unencrypted, so either of the other two reads as True.
        ''' </summary>
        Public Const ENCRYPTIONTYPE_USERSSLTSL As String = "UserSslTsl"
        Public Const ENCRYPTIONTYPE_STARTTLS As String = "StartTls"
        Public Const ENCRYPTIONTYPE_OFF As String = "Off"

        ''' <summary>
        ''' Choices for TimeOut: ten strings from "30" to "300" in steps of 30, with the constructor
        ''' starting from SendMode_60sec; the TimeOut property itself stores whatever text it is
        ''' given.
        ''' </summary>
        Public Const SendMode_30sec As String = "30"
        Public Const SendMode_60sec As String = "60"
        Public Const SendMode_90sec As String = "90"
        Public Const SendMode_120sec As String = "120"
        Public Const SendMode_150sec As String = "150"
        Public Const SendMode_180sec As String = "180"
        Public Const SendMode_210sec As String = "210"
        Public Const SendMode_240sec As String = "240"
        Public Const SendMode_270sec As String = "270"
        Public Const SendMode_300sec As String = "300"

        ''' <summary>
        ''' Choices for SMTPServerLoadReductionSetting; the constructor picks
        ''' ServerSendAfterBinaryDivision, and the property accepts any string.
        ''' </summary>
        Public Const SMTPServerLoadReductionSetting_ServerSendAfterBinaryDivision As String = "ServerSendAfterBinaryDivision"
        Public Const SMTPServerLoadReductionSetting_ServerCapacityLimitSendStop As String = "ServerCapacityLimitSendStop"
        Public Const SMTPServerLoadReductionSetting_ServerCapacityLimitDownURL As String = "ServerCapacityLimitDownURL"
        Public Const SMTPServerLoadReductionSetting_ServerAlwaysSendDownURL As String = "ServerAlwaysSendDownURL"
        Public Const SMTPServerLoadReductionSetting_ServerLoadReductionUseNone As String = "ServerLoadReductionUseNone"

		''' <summary>
		''' メール送信[SMTPクライアント]を取得設定します。
		''' </summary>
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal value As String)
				myEnable = value
			End Set
		End Property

		''' <summary>
        ''' ユーザーメール送信を取得設定します。(M.A. Meeting Server用)
		''' </summary>
		Public Property ScanSending() As String
			Get
				Return myScanSending
			End Get
			Set(ByVal value As String)
				myScanSending = value
			End Set
		End Property

		''' <summary>
		''' SMTPサーバのアドレスを取得設定します。
		''' </summary>
		Public Property ServerAddress() As String
			Get
				Return myServerAddress
			End Get
			Set(ByVal value As String)
				myServerAddress = value
			End Set
		End Property

		''' <summary>
		''' ポート番号を取得設定します。
		''' </summary>
		Public Property PortNo() As String
			Get
				Return myPortNo
			End Get
			Set(ByVal value As String)
				myPortNo = value
			End Set
		End Property

		''' <summary>
		''' 差出人アドレスを取得設定します。
		''' </summary>
		Public Property From() As String
			Get
				Return myFrom
			End Get
			Set(ByVal value As String)
				myFrom = value
			End Set
		End Property

		''' <summary>
		''' 返信宛先アドレスを取得設定します。
		''' </summary>
		Public Property ReplyTo() As String
			Get
				Return myReplyTo
			End Get
			Set(ByVal value As String)
				myReplyTo = value
			End Set
		End Property

		''' <summary>
		''' 検証レベルを取得設定します。
		''' </summary>
		Public Property VerificationStrength() As CVerificationStrength
			Get
				Return myVerificationStrength
			End Get
			Set(ByVal value As CVerificationStrength)
				myVerificationStrength = value
			End Set
		End Property

		''' <summary>
		''' 通信時に使用する暗号化方法を取得設定します。
		''' </summary>
		Public Property EncryptionSetting() As String
			Get
				Return myEncryptionSetting
			End Get
			Set(ByVal value As String)
				myEncryptionSetting = value
			End Set
		End Property

		''' <summary>
		''' SSL/TSLポート番号を取得設定します。
		''' </summary>
		Public Property SslTslPortNo() As String
			Get
				Return mySslTslPortNo
			End Get
			Set(ByVal value As String)
				mySslTslPortNo = value
			End Set
		End Property

		''' <summary>
		''' 通知[本体情報を通知]を取得設定します。
		''' </summary>
		Public Property StatusNotify() As String
			Get
				Return myStatusNotify
			End Get
			Set(ByVal value As String)
				myStatusNotify = value
			End Set
		End Property

        ''' <summary>
        ''' 通知[トータルカウンタを通知]を取得設定します。
        ''' </summary>
        Public Property TotalCounterNotify() As String
            Get
                Return myTotalCounterNotify
            End Get
            Set(ByVal value As String)
                myTotalCounterNotify = value
            End Set
        End Property

		''' <summary>
        ''' メール受信確認などに返信を要求する宛先アドレスを取得設定します。
		''' </summary>
		Public Property Mdn() As CMdn
			Get
				Return myMdn
			End Get
			Set(ByVal value As CMdn)
				myMdn = value
			End Set
		End Property

		''' <summary>
		''' 認証を取得設定します。
		''' </summary>
        <XmlElement(ElementName:="Authentication")> _
		Public Property Authentication() As CMailSendAuthentication
			Get
				Return myAuthentication
			End Get
			Set(ByVal value As CMailSendAuthentication)
				myAuthentication = value
			End Set
		End Property

		''' <summary>
		''' SMTPサーバの回答待ち時間を取得設定します。
		''' </summary>
		Public Property TimeOut() As String
			Get
				Return myTimeOut
			End Get
			Set(ByVal value As String)
				myTimeOut = value
			End Set
		End Property

		''' <summary>
		''' SMTPサーバ負担軽減設定を取得設定します。
		''' </summary>
        Public Property SMTPServerLoadReductionSetting() As String
            Get
                Return mySMTPServerLoadReductionSetting
            End Get
            Set(ByVal value As String)
                mySMTPServerLoadReductionSetting = value
            End Set
        End Property

		''' <summary>
		''' サーバ負荷軽減制限を取得設定します。
		''' </summary>
		Public Property ServerLimit() As CServerLimit
			Get
				Return myServerLimit
			End Get
			Set(ByVal value As CServerLimit)
				myServerLimit = value
			End Set
		End Property

		''' <summary>
		''' 件名分割を取得設定します。
		''' </summary>
		Public Property BinaryDivision() As CBinaryDivision
			Get
				Return myBinaryDivision
			End Get
			Set(ByVal value As CBinaryDivision)
				myBinaryDivision = value
			End Set
		End Property


		''' <summary>
		''' コンストラクタ
		''' </summary>
		Public Sub New()
            ' Enable starts as the text "False", the same text the Boolean assignments below
            ' produce, so all four flag fields begin in a form the Boolean views can convert back.
            myEnable = "False"
			' Assigning the Boolean False to a String field stores "False" through VB's implicit
			' conversion; StatusNotify and TotalCounterNotify are set the same way.
			myScanSending = False
			myServerAddress = ""
			myPortNo = ""
			myFrom = ""
			myReplyTo = ""
			myVerificationStrength = New CVerificationStrength
			' Encryption defaults to Off, so EnableEncryption reads False on a new instance.
			myEncryptionSetting = ENCRYPTIONTYPE_OFF
			mySslTslPortNo = ""
			myStatusNotify = False
            myTotalCounterNotify = False
			myMdn = New CMdn
			myAuthentication = New CMailSendAuthentication
			myTimeOut = SendMode_60sec
			mySMTPServerLoadReductionSetting = SMTPServerLoadReductionSetting_ServerSendAfterBinaryDivision
			myServerLimit = New CServerLimit
			myBinaryDivision = New CBinaryDivision
		End Sub

		''' <summary>
		''' コピーメソッド
		''' </summary>
		''' <returns>コピーしたオブジェクトを返却します</returns>
		Public Function Copy() As CMailSend
			' Starts from a default instance and then overwrites every field, so no constructor
			' default survives into the copy.
			Dim objCopy As New CMailSend

			objCopy.Enable = Enable
			objCopy.ScanSending = ScanSending
			objCopy.ServerAddress = ServerAddress
			objCopy.PortNo = PortNo
			objCopy.From = From
			objCopy.ReplyTo = ReplyTo
			' Nested objects take the result of their own Copy instead of this instance's
			' reference, while the strings are assigned directly.
			objCopy.VerificationStrength = VerificationStrength.Copy
			objCopy.EncryptionSetting = EncryptionSetting
			objCopy.SslTslPortNo = SslTslPortNo
			objCopy.StatusNotify = StatusNotify
			objCopy.TotalCounterNotify = TotalCounterNotify
			objCopy.Mdn = Mdn.Copy
			objCopy.Authentication = Authentication.Copy
			objCopy.TimeOut = TimeOut
			objCopy.SMTPServerLoadReductionSetting = SMTPServerLoadReductionSetting
			objCopy.ServerLimit = ServerLimit.Copy
			objCopy.BinaryDivision = BinaryDivision.Copy

			Return objCopy
		End Function


		''' <summary>
		''' 同一説明メソッド
		''' </summary>
		''' <param name="objInfo">比較対象のデータオブジェクト</param>
		''' <returns>True-同一データオブジェクト</returns>
		Public Function Equals(ByVal objInfo As CMailSend) As Boolean

			' Comparison runs field by field and returns False at the first mismatch. objInfo must
			' not be Nothing, and each property here must be non-Nothing because Equals is called
			' on it; strings compare with String.Equals, which is ordinal and case-sensitive, so
			' "false" and "False" differ.
			With objInfo
				If Enable.Equals(.Enable) = False Then Return False
				If ScanSending.Equals(.ScanSending) = False Then Return False
				If ServerAddress.Equals(.ServerAddress) = False Then Return False
				If PortNo.Equals(.PortNo) = False Then Return False
				If From.Equals(.From) = False Then Return False
				If ReplyTo.Equals(.ReplyTo) = False Then Return False
				If VerificationStrength.Equals(.VerificationStrength) = False Then Return False
				If EncryptionSetting.Equals(.EncryptionSetting) = False Then Return False
				If SslTslPortNo.Equals(.SslTslPortNo) = False Then Return False
				If StatusNotify.Equals(.StatusNotify) = False Then Return False
				If TotalCounterNotify.Equals(.TotalCounterNotify) = False Then Return False
				If Mdn.Equals(.Mdn) = False Then Return False
				If Authentication.Equals(.Authentication) = False Then Return False
				If TimeOut.Equals(.TimeOut) = False Then Return False
				If SMTPServerLoadReductionSetting.Equals(.SMTPServerLoadReductionSetting) = False Then Return False
				If ServerLimit.Equals(.ServerLimit) = False Then Return False
				If BinaryDivision.Equals(.BinaryDivision) = False Then Return False
			End With

			Return True
		End Function


		''' <summary>
		''' メール送信[SMTPクライアント]を取得設定します。
		''' </summary>
		<XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' Converts the stored text to Boolean through VB's implicit conversion, so Enable
				' must hold text that conversion accepts, such as "True" or "False"; XmlIgnore
				' keeps this view out of the XML, leaving Enable as the serialized form.
				Return myEnable
			End Get
			Set(ByVal value As Boolean)
				' Writes "True" or "False" into the same field that Enable returns.
				myEnable = value
			End Set
		End Property

        ''' <summary>
        ''' ユーザーメール送信を取得設定します。
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsScanSending() As Boolean
            Get
                ' Same String/Boolean round trip as IsEnable, applied to the ScanSending text;
                ' IsStatusNotify and IsTotalCounterNotify below follow the same pattern on their
                ' own fields.
                Return myScanSending
            End Get
            Set(ByVal value As Boolean)
                myScanSending = value
            End Set
        End Property

        ''' <summary>
        ''' 通知[本体情報を通知]を取得設定します。
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsStatusNotify() As Boolean
            Get
                Return myStatusNotify
            End Get
            Set(ByVal value As Boolean)
                myStatusNotify = value
            End Set
        End Property

        ''' <summary>
        ''' 通知[トータルカウンタを通知]を取得設定します。
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsTotalCounterNotify() As Boolean
            Get
                Return myTotalCounterNotify
            End Get
            Set(ByVal value As Boolean)
                myTotalCounterNotify = value
            End Set
        End Property

		''' <summary>
		''' 通信を暗号化するかどうかを表す、Boolean値を取得設定します。
		''' </summary>
		Public Property EnableEncryption() As Boolean
			Get
				' Any value other than exactly "Off", for example "StartTls" or "UserSslTsl",
				' reads as True.
				If myEncryptionSetting = ENCRYPTIONTYPE_OFF Then
					Return False
				Else
					Return True
				End If
			End Get
			Set(ByVal value As Boolean)
				' Only False changes the field; setting True leaves EncryptionSetting as it is, so
				' a value that is already "Off" still reads False afterward. Switching encryption
				' on takes setting EncryptionSetting itself to one of the other constants.
				If value = False Then
					myEncryptionSetting = ENCRYPTIONTYPE_OFF
				End If
			End Set
		End Property
	End Class
End Namespace
