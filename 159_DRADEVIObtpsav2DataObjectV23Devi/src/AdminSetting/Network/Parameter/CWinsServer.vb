' Describes one WINS server entry as three strings: Index, Priority and IpAddress. Each starts
' empty, so Equals can call String.Equals on them without a null check. The two priority texts are
' given as constants. Copy returns a field-by-field duplicate, and Equals compares all three
' fields ordinally.
Namespace AdminSetting.Network.Parameter
       <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Network.Parameter")> _
    	Public Class CWinsServer
    		' Field
    		Private myIndex As String = ""
    		Private myPriority As String = ""
    		Private myIpAddress As String = ""

           Public Const Priority_Primary As String = "Primary"
           Public Const Priority_Secondary As String = "Secondary"

    		' Class Property
    		Public Property Index() As String
    			Get
    				Return (myIndex)
    			End Get
    			Set(ByVal Value As String)
    				myIndex = Value
    			End Set
    		End Property

    		Public Property Priority() As String
    			Get
    				Return (myPriority)
    			End Get
    			Set(ByVal Value As String)
    				myPriority = Value
    			End Set
    		End Property

    		Public Property IpAddress() As String
    			Get
    				Return (myIpAddress)
    			End Get
    			Set(ByVal Value As String)
    				myIpAddress = Value
    			End Set
    		End Property

    		' Constructor
    		Public Sub New()

    		End Sub

    		' Function
    		Public Function Copy() As CWinsServer
    			Dim cp As CWinsServer
    			cp = New CWinsServer
    			With cp
    				.Index = Me.Index
    				.Priority = Me.Priority
    				.IpAddress = Me.IpAddress
    			End With
    			Copy = cp
    		End Function

    		''' <summary>
    		''' Fields are compared in order and the first mismatch returns False. An Index of "1"
    		''' against "01" is a mismatch because the comparison is on text, not number. A Nothing
    		''' argument throws NullReferenceException.
    		''' </summary>
    		Public Overloads Function Equals(ByVal objInfo As CWinsServer) As Boolean
    			With objInfo
    				If Me.Index.Equals(.Index) = False Then
    					Return (False)
    				End If
    				If Me.Priority.Equals(.Priority) = False Then
    					Return (False)
    				End If
    				If Me.IpAddress.Equals(.IpAddress) = False Then
    					Return (False)
    				End If
    			End With
    			Return (True)
    		End Function

    	End Class
End Namespace
