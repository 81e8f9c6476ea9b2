' Describes what the device's user authentication supports: a maximum entry count kept as text,
' the authentication data, the default authentication type, and whether middle-server
' authentication is on. MiddleServerUse is stored as the text "On" or "Off" for XmlSerializer,
' while IsMiddleServerUse, which the serializer ignores, converts it to and from a Boolean. Equals
' compares all four members, and CompareWithout_MaxEntry skips the maximum count.
Option Explicit On 
Option Strict On

Namespace UserAuth
	''' <summary>
	''' 本体UserAuth capability情報
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV711.Device.UserAuth")> _
	Public Class CAuthCapability
		Public Const Const_ON As String = "On"
		Public Const Const_OFF As String = "Off"
		''' <summary>
		''' デフォルト認証方式：本体
		''' </summary>
		Public Const DefaultAuthType_Device As String = "Device"

		''' <summary>
		''' デフォルト認証方式：サーバー
		''' </summary>
		Public Const DefaultAuthType_Server As String = "Server"

		''' <summary>
		''' 最大数
		''' </summary>
		''' <value>属性<br/>
		''' <term>String %int</term></value>
		''' <returns>最大値文字列</returns>
		Public Property MaxEntry() As String
			Get
				Return myMaxEntry
			End Get
			Set(ByVal Value As String)
				myMaxEntry = Value
			End Set
		End Property
		Private myMaxEntry As String

		''' <summary>
		''' AuthData
		''' </summary>
		Public Property AuthData() As v4.DataObjectV711.Device.UserAuth.Parameter.CAuthData
			Get
				Return myAuthData
			End Get
			Set(ByVal Value As v4.DataObjectV711.Device.UserAuth.Parameter.CAuthData)
				myAuthData = Value
			End Set
		End Property
		Private myAuthData As v4.DataObjectV711.Device.UserAuth.Parameter.CAuthData

		''' <summary>
		''' DefaultAuthType
		''' </summary>
		''' <value>■認証画面の現在のユーザ認証方法<br/>
		''' <item>表示のデフォルト値である</item>
		''' <term>DefaultAuthType_xxx</term></value>
		''' <returns>認証画面の現在のユーザ認証方法</returns>
		Public Property [DefaultAuthType]() As String
			Get
				Return myDefaultAuthType
			End Get
			Set(ByVal Value As String)
				myDefaultAuthType = Value
			End Set
		End Property
		Private myDefaultAuthType As String

		''' <summary>
		''' 中間サーバー認証利用可能
		''' </summary>
		''' <value>属性<br/>
		''' <term>文字列[On/Off]</term></value>
		''' <returns>中間サーバー認証利用可能</returns>
		Public Property [MiddleServerUse]() As String
			Get
				Return myMiddleServerUse
			End Get
			Set(ByVal Value As String)
				myMiddleServerUse = Value
			End Set
		End Property
		Private myMiddleServerUse As String


    ''' <summary>
		''' CAuthCapability
		''' </summary>
    Public Sub New()
      ' Starting values are a count of "0", a fresh CAuthData, middle server off and device
      ' authentication, so no member starts as Nothing.
      myMaxEntry = "0"
      myAuthData = New v4.DataObjectV711.Device.UserAuth.Parameter.CAuthData
      myMiddleServerUse = Const_OFF
			myDefaultAuthType = DefaultAuthType_Device
    End Sub

    ''' <summary>オブジェクトコピー</summary>
		''' <returns>コピーしたオブジェクト</returns>
    Public Function Copy() As CAuthCapability
			Dim objSet As CAuthCapability
			' AuthData goes through its own Copy, so a Nothing AuthData on this instance throws
			' here.
			objSet = New CAuthCapability With { _
				.MaxEntry = Me.MaxEntry, _
				.AuthData = Me.AuthData.Copy, _
				.DefaultAuthType = Me.DefaultAuthType, _
				.MiddleServerUse = Me.MiddleServerUse _
        }

      Return objSet
    End Function

    ''' <summary>オブジェクト比較</summary>
    ''' <param name="objInfo">オブジェクト</param>
		''' <returns>比較結果</returns>
    Public Overloads Function Equals(ByVal objInfo As CAuthCapability) As Boolean

      With objInfo
        If Not Me.MaxEntry.Equals(.MaxEntry) Then Return False
        ' A Nothing AuthData on the argument gives False, while a Nothing AuthData on this
        ' instance throws; OrElse keeps Equals from being called with a Nothing argument.
        If .AuthData Is Nothing OrElse Not Me.AuthData.Equals(.AuthData) Then Return False
        If Not Me.DefaultAuthType.Equals(.DefaultAuthType) Then Return False
        If Not Me.MiddleServerUse.Equals(.MiddleServerUse) Then Return False
      End With

      Return True
    End Function

    ''' <summary>
    '''  中間サーバー認証利用可能オブジェクト比較(プロパティー)
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsMiddleServerUse() As Boolean
      Get
        ' Reading this property rewrites an empty or Nothing MiddleServerUse as "Off", so a read
        ' can change later Equals results: two instances holding "" compare equal until one of
        ' them is read here.
        If String.IsNullOrEmpty(myMiddleServerUse) Then
          myMiddleServerUse = Const_OFF
        End If
        ' Only the exact, case-sensitive text "On" gives True; "on" or "ON" give False.
        If myMiddleServerUse.Equals(Const_ON) Then
          Return True
        End If
        Return False
      End Get
      Set(ByVal Value As Boolean)
        ' Always writes one of the two constants, so a value set through here is always "On" or
        ' "Off".
        If Value Then
            myMiddleServerUse = Const_ON
          Else
            myMiddleServerUse = Const_OFF
          End If
      End Set
    End Property


    ''' <summary>オブジェクト比較</summary>
    ''' <param name="objInfo">オブジェクト</param>
		''' <returns>比較結果</returns>
    Public Overloads Function CompareWithout_MaxEntry(ByVal objInfo As CAuthCapability) As Boolean

      ' Same checks as Equals except MaxEntry, so two capabilities that differ only in their
      ' maximum count return True.
      With objInfo
        If .AuthData Is Nothing OrElse Not Me.AuthData.Equals(.AuthData) Then Return False
        If Not Me.DefaultAuthType.Equals(.DefaultAuthType) Then Return False
        If Not Me.MiddleServerUse.Equals(.MiddleServerUse) Then Return False
      End With

      Return True
    End Function
  End Class
End Namespace
