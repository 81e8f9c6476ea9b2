'******************************************************************************
'*   DataObject for CertificateVerification
'*
'*******************************************************************************
Option Explicit On 
Option Strict On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' CertificateVerification オブジェクト
    ''' </summary>
	<XmlType(TypeName:="CertificateVerification")> _
	Public Class CCertificateVerification
		'------------------
		' Public Const
		Public Const COMMON_ON As String = "On"
		''' <summary>
		''' COMMON_ON and COMMON_OFF are the only two values that IsEnable writes into Enable. The
		''' IsEnable getter treats any other Enable text as false, and the test is case-sensitive,
		''' so "on" or "True" also read as false.
		''' </summary>
		Public Const COMMON_OFF As String = "Off"


		'-------------
		' Member Feild
		Private myEnable As String = ""
        ''' <summary>
        ''' TimeOut and ServiceAddress are kept as raw text with no format or range check. The
        ''' empty-string defaults let Equals call String.Equals on a new instance without a null
        ''' reference, unless a caller assigns Nothing.
        ''' </summary>
        Private myTimeOut As String = ""
        Private myServiceAddress As String = ""
		''' <summary>
		''' Proxy is created with the object, so Copy and Equals can call into it without a null
		''' check.
		''' </summary>
		Private myProxy As CProxy = New CProxy()


		'-----------
		' Property
		''' <summary>
		''' 使用設定
		''' </summary>
		''' <value></value>
		''' <returns></returns>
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
        ''' タイムアウト時間
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property


        ''' <summary>
        ''' サービスアドレス
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ServiceAddress() As String
            Get
                Return myServiceAddress
            End Get
            Set(ByVal Value As String)
                myServiceAddress = Value
            End Set
        End Property


        ''' <summary>
        ''' プロキシサーバ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Proxy() As CProxy
            Get
                Return myProxy
            End Get
            Set(ByVal Value As CProxy)
                myProxy = Value
            End Set
        End Property


        '--------------------
        ' Constructor
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
		Public Sub New()
		End Sub


        '------------------
        ' Public Method
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
		Public Function Copy() As CCertificateVerification
			' Builds a new instance and assigns the three strings directly. String values cannot
			' change, so sharing them is harmless. Proxy is passed through CProxy.Copy instead of
			' having its reference assigned.
			Dim obj As New CCertificateVerification

			With obj
				.Enable = Me.Enable
				.TimeOut = Me.TimeOut
                .ServiceAddress = Me.ServiceAddress
				.Proxy = Me.Proxy.Copy()
			End With

			Return (obj)
		End Function


        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CCertificateVerification) As Boolean

			With objInfo
				' Compares the fields in the same order as Copy and returns False at the first
				' difference. String.Equals is ordinal and case-sensitive, so "On" and "on"
				' differ. A Nothing argument is not checked and fails when .Enable is read.
				If Not Me.Enable.Equals(.Enable) Then
					Return (False)
				ElseIf Not Me.TimeOut.Equals(.TimeOut) Then
                    Return (False)
                ElseIf Not Me.ServiceAddress.Equals(.ServiceAddress) Then
                    Return (False)
                ElseIf Not Me.Proxy.Equals(.Proxy) Then
                    Return (False)
                End If
			End With

			Return (True)
		End Function


		'-------------------
		' Private Method

#Region " For V1 Compatible "
		''' <summary>
		''' 使用設定 (Boolean)
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks>
		''' <para>Ver1のプロパティを新たに設定</para>''' 
		''' </remarks>
		<XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' An empty or Nothing Enable is rewritten to "Off" and stored, so simply reading
				' IsEnable changes the object. For example, after one read, Equals against a fresh
				' instance whose Enable is still "" returns False.
				If (Me.myEnable Is Nothing OrElse Me.myEnable.Length = 0) Then
					myEnable = COMMON_OFF
				End If
				' Only the exact text "On" gives True. After the normalization above, Enable is
				' never empty at this point.
				If (myEnable.Equals(COMMON_ON)) Then
					Return (True)
				Else
                    Return (False)
                End If
			End Get
			Set(ByVal Value As Boolean)
				' Always stores one of the two constants, so after a write Enable is either "On"
				' or "Off".
				If (Value) Then
					myEnable = COMMON_ON
				Else
					myEnable = COMMON_OFF
				End If
			End Set
		End Property
#End Region

    End Class

End Namespace
