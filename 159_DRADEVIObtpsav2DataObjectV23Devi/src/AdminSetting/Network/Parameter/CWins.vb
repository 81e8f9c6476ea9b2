' Holds the WINS part of a network setting as serializable strings: an enable flag and an
' automatic-obtain flag, plus a CWinsServerList of servers. XmlSerializer writes the string
' properties. IsEnable and IsAutoObtainSetting are XmlIgnore views that convert those same fields
' to and from Boolean. Copy deep-copies the server list, and Equals compares the two flags and
' then the list.
Namespace AdminSetting.Network.Parameter
       <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Network.Parameter")> _
    	Public Class CWins
    		' Field
    		Private myEnable As String = "False"
    		''' <summary>
    		''' CStr(False) yields "False", the same text as myEnable's default, so both flags start
    		''' in a form the Boolean views can parse.
    		''' </summary>
    		Private myAutoObtainSetting As String = CStr(False)
    		Private myWinsServerList As New CWinsServerList

           Public Const WinsServerList_MAX As Integer = 2

    		' Class Property
    		Public Property Enable() As String
    			Get
    				Return (myEnable)
    			End Get
    			Set(ByVal Value As String)
    				myEnable = Value
    			End Set
    		End Property

    		Public Property AutoObtainSetting() As String
    			Get
    				Return (myAutoObtainSetting)
    			End Get
    			Set(ByVal Value As String)
    				myAutoObtainSetting = Value
    			End Set
    		End Property

    		Public Property WinsServerList() As CWinsServerList
    			Get
    				Return (myWinsServerList)
    			End Get
    			Set(ByVal Value As CWinsServerList)
    				myWinsServerList = Value
    			End Set
    		End Property

    		' Constructor
    		Public Sub New()

    		End Sub

    		' Function
    		Public Function Copy() As CWins
    			Dim cp As CWins
    			cp = New CWins
    			With cp
    				.Enable = Me.Enable
    				.AutoObtainSetting = Me.AutoObtainSetting
    				' The list is copied item by item, so editing the copy's servers leaves this
    				' instance unchanged.
    				.WinsServerList = Me.WinsServerList.Copy
    			End With
    			Copy = cp
    		End Function

    		Public Overloads Function Equals(ByVal objInfo As CWins) As Boolean
    			With objInfo
    				' String.Equals is ordinal and case-sensitive, so "False" and "false" count as
    				' different. A Nothing argument or a Nothing flag throws
    				' NullReferenceException.
    				If Me.Enable.Equals(.Enable) = False Then
    					Return (False)
    				End If
    				If Me.AutoObtainSetting.Equals(.AutoObtainSetting) = False Then
    					Return (False)
    				End If
    				If Me.WinsServerList.Equals(.WinsServerList) = False Then
    					Return (False)
    				End If
    			End With
    			Return (True)
    		End Function

    		' Not Serialize
    		<System.Xml.Serialization.XmlIgnore()> _
    		Public Property IsEnable() As Boolean
    			Get
    				' CType parses "True" or "False" in any letter case, and numeric text where
    				' nonzero is True. Other text, such as an empty string, throws
    				' InvalidCastException.
    				Return CType(myEnable, Boolean)
    			End Get
    			Set(ByVal Value As Boolean)
    				myEnable = CStr(Value)
    			End Set
    		End Property

    		<System.Xml.Serialization.XmlIgnore()> _
    		Public Property IsAutoObtainSetting() As Boolean
    			Get
    				Return CType(myAutoObtainSetting, Boolean)
    			End Get
    			Set(ByVal Value As Boolean)
    				myAutoObtainSetting = CStr(Value)
    			End Set
    		End Property

    	End Class
End Namespace
