' Holds the SMTP server address, port and timeout as three strings that start empty. Copy
' duplicates them. Equals requires all three to match exactly, checking Address, then Port, then
' Timeout, and stops at the first difference.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common

Namespace AdminSetting.Permanent.Parameter

	''' <summary>
	''' SmtpServiceのデータオブジェクト
	''' </summary>
	''' <remarks></remarks>
	Public Class CSmtp

#Region "プロパティ"
		''' <summary>
		''' .Address
		''' </summary>
		''' <remarks></remarks>
		Private myAddress As String
		Public Property Address() As String
			Get
				Return Me.myAddress
			End Get
			Set(ByVal Value As String)
				Me.myAddress = Value
			End Set
		End Property

		''' <summary>
		''' .Port
		''' </summary>
		''' <remarks></remarks>
		Private myPort As String
		Public Property Port() As String
			Get
				Return Me.myPort
			End Get
			Set(ByVal Value As String)
				Me.myPort = Value
			End Set
		End Property

		''' <summary>
		''' .Timeout
		''' </summary>
		''' <remarks></remarks>
		Private myTimeout As String
		Public Property Timeout() As String
			Get
				Return Me.myTimeout
			End Get
			Set(ByVal Value As String)
				Me.myTimeout = Value
			End Set
		End Property
#End Region

#Region "コンストラクタ"
		''' <summary>
		''' コンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
			' Empty strings rather than Nothing let Equals call String.Equals on each field of a
			' fresh instance.
			Me.myAddress = ""
			Me.myPort = ""
			Me.myTimeout = ""
		End Sub
#End Region

#Region "Copy"
		''' <summary>
		''' コピー
		''' </summary>
		''' <returns>コピーしたCSmtpクラス</returns>
		''' <remarks></remarks>
		Public Function Copy() As CSmtp
            Dim Ret As New CSmtp
			With Ret
                ' Strings are immutable, so sharing them still gives an independent copy.
                .Address = Me.Address
				.Port = Me.Port
				.Timeout = Me.Timeout
			End With
			Return Ret
		End Function
#End Region

#Region "Equals"
		''' <summary>
		''' 等価判定
		''' </summary>
		''' <param name="objInfo">比較対象のオブジェクト</param>
		''' <returns>等価 True / 非等価 False</returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CSmtp) As Boolean
			With objInfo
                ' Ordinal, case-sensitive match with no number parsing, so Port "25" and " 25"
                ' count as different; objInfo must not be Nothing.
                If Me.Address.Equals(.Address) = False Then Return False
				If Me.Port.Equals(.Port) = False Then Return False
				If Me.Timeout.Equals(.Timeout) = False Then Return False
			End With
			Return True
		End Function
#End Region

	End Class
End Namespace
