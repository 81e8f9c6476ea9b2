'******************************************************************************
'*   DataObject for FtpClient
'*
'*******************************************************************************
Option Explicit On 
Option Strict On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' FtpClient オブジェクト
    ''' </summary>
	<XmlType(TypeName:="FtpClient")> _
	Public Class CFtpClient


		'-------------
		' Member Feild
		Private myEnable As String = "False"
		''' <summary>
		''' Proxy is created with the object, because Copy and Equals use it without a null check.
		''' </summary>
		Private myProxy As CFtpClientProxy = New CFtpClientProxy()
		''' <summary>
		''' TimeOut, PassiveMode and PortNo are held as plain text with no range or format check.
		''' Their empty defaults keep Equals from calling String.Equals on Nothing for a new object.
		''' </summary>
		Private myTimeOut As String = ""
		Private myPassiveMode As String = ""
		Private myPortNo As String = ""


		'-----------
		' Property
        ''' <summary>
        ''' ファイル送信(FTP Client)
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
		''' プロキシサーバ
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Property Proxy() As CFtpClientProxy
			Get
				Return myProxy
			End Get
			Set(ByVal Value As CFtpClientProxy)
				myProxy = Value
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
		''' パッシブモード
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property PassiveMode() As String
			Get
				Return myPassiveMode
			End Get
			Set(ByVal Value As String)
				myPassiveMode = Value
			End Set
        End Property


        ''' <summary>
        ''' ポート番号
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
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
		Public Function Copy() As CFtpClient
            ' Copies the four strings directly, since string values cannot change. Proxy goes
            ' through CFtpClientProxy.Copy instead of sharing the same reference.
            Dim obj As New CFtpClient

			With obj
                .Enable = Me.Enable
				.Proxy = Me.Proxy.Copy()
				.TimeOut = Me.TimeOut
				.PassiveMode = Me.PassiveMode
                .PortNo = Me.PortNo
			End With

			Return (obj)
		End Function


        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CFtpClient) As Boolean

			With objInfo
                ' Stops at the first field that differs. The comparison is ordinal on text, so a
                ' PortNo of "21" and one of "021" count as different even though they are the same
                ' number.
                If Not Me.Enable.Equals(.Enable) Then
                    Return (False)
                ElseIf Not Me.Proxy.Equals(.Proxy) Then
					Return (False)
				ElseIf Not Me.TimeOut.Equals(.TimeOut) Then
					Return (False)
				ElseIf Not Me.PassiveMode.Equals(.PassiveMode) Then
                    Return (False)
                ElseIf Not Me.PortNo.Equals(.PortNo) Then
                    Return (False)
                End If
			End With

			Return (True)
		End Function


		'-------------------
		' Private Method

#Region " For V1 Compatible "
        ''' <summary>
        ''' ファイル送信(FTP Client) (Boolean)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' <para>Ver1のプロパティを新たに設定</para>''' 
        ''' </remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CType from String to Boolean accepts "True" or "False" in any case, and numeric
                ' text where nonzero means True. An empty or non-numeric value such as "On" raises
                ' InvalidCastException, so the "False" default on Enable is what lets a new object
                ' be read.
                Return (CType(myEnable, Boolean))
            End Get
            Set(ByVal Value As Boolean)
                ' CType from Boolean to String yields "True" or "False", so after a write Enable
                ' holds one of those two texts.
                myEnable = CType(Value, String)
            End Set
        End Property
#End Region

	End Class

End Namespace
