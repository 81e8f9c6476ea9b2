'******************************************************************************
'*   DataObject for Http
'*
'*******************************************************************************
Option Explicit On 
Option Strict On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' Http オブジェクト
    ''' </summary>
	<XmlType(TypeName:="Http")> _
	Public Class CHttp


		'-------------
		' Member Feild
		Private myEnable As String = "False"
        ''' <summary>
        ''' PortList and WebDavServerSetting are created with the object, so Copy and Equals can
        ''' dereference them without null checks.
        ''' </summary>
        Private myPortList As CPortList = New CPortList()
        Private myWebDavServerSetting As CWebDavServerSetting = New CWebDavServerSetting()


		'-----------
		' Property
        ''' <summary>
        ''' Web設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
			Get
				' Enable starts as the text "False", and this class has no Boolean accessor that
				' converts it.
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property


		''' <summary>
		''' ポート番号一覧
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property PortList() As CPortList
			Get
				Return myPortList
			End Get
			Set(ByVal Value As CPortList)
				myPortList = Value
			End Set
        End Property


        ''' <summary>
        ''' WebDavサーバ設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property WebDavServerSetting() As CWebDavServerSetting
            Get
                Return myWebDavServerSetting
            End Get
            Set(ByVal Value As CWebDavServerSetting)
                myWebDavServerSetting = Value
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
		Public Function Copy() As CHttp
			' Assigns Enable directly and builds the two child objects through their own Copy
			' methods, so the result does not hold the same child references.
			Dim obj As New CHttp

			With obj
                .Enable = Me.Enable
                .PortList = Me.PortList.Copy()
                .WebDavServerSetting = Me.WebDavServerSetting.Copy()
			End With

			Return (obj)
		End Function


        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CHttp) As Boolean

			With objInfo
                ' Returns False at the first difference. Enable is compared as ordinal text, so
                ' "false" and "False" count as different even though both would convert to the
                ' same Boolean.
                If Not Me.Enable.Equals(.Enable) Then
                    Return (False)
                ElseIf Not Me.PortList.Equals(.PortList) Then
                    Return (False)
                ElseIf Not Me.WebDavServerSetting.Equals(.WebDavServerSetting) Then
                    Return (False)
                End If
			End With

			Return (True)
		End Function


		'-------------------
		' Private Method

    End Class

End Namespace
