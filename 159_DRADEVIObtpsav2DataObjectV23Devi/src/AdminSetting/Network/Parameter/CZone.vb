' Pairs a desired and a current zone value as strings, both starting empty. Copy duplicates the
' two values into a new instance. Equals returns True only when both match ordinally, and throws
' NullReferenceException for a Nothing argument.
Namespace AdminSetting.Network.Parameter
       <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Network.Parameter")> _
    	Public Class CZone
    		' Field
    		Private myDesired As String = ""
    		Private myCurrent As String = ""

    		' Class Property
    		Public Property Desired() As String
    			Get
    				Return (myDesired)
    			End Get
    			Set(ByVal Value As String)
    				myDesired = Value
    			End Set
    		End Property

    		Public Property Current() As String
    			Get
    				Return (myCurrent)
    			End Get
    			Set(ByVal Value As String)
    				myCurrent = Value
    			End Set
    		End Property

    		' Constructor
    		Public Sub New()

    		End Sub

    		' Function
    		Public Function Copy() As CZone
    			Dim cp As CZone
    			cp = New CZone
    			With cp
    				.Desired = Me.Desired
    				.Current = Me.Current
    			End With
    			Copy = cp
    		End Function

    		Public Overloads Function Equals(ByVal objInfo As CZone) As Boolean
    			With objInfo
    				' Case matters here, so "Auto" and "auto" are different values and return
    				' False.
    				If Me.Desired.Equals(.Desired) = False Then
    					Return (False)
    				End If
    				If Me.Current.Equals(.Current) = False Then
    					Return (False)
    				End If
    			End With
    			Return (True)
    		End Function

    	End Class
End Namespace
