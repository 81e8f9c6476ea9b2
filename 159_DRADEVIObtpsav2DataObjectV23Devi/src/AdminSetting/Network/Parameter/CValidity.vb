' Holds a validity window as an XML-serializable data object: start and end times of the shared
' CCommonTime type plus a Period string. Copy takes both times from CCommonTime.Copy, and Equals
' compares start, end and period in that order.
Namespace AdminSetting.Network.Parameter
    	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Network.Parameter")> _
    	Public Class CValidity
    		' Filed
    		Private myStartDateTime As New DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CCommonTime
    		Private myEndDateTime As New DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CCommonTime
    		''' <summary>
    		''' Both times are created along with the object and Period starts empty, so Copy and
    		''' Equals can use all three on a fresh instance.
    		''' </summary>
    		Private myPeriod As String = ""

    		'Class Property
    		Public Property StartDateTime() As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CCommonTime
    			Get
    				Return (myStartDateTime)
    			End Get
    			Set(ByVal Value As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CCommonTime)
    				myStartDateTime = Value
    			End Set
    		End Property
    		Public Property EndDateTime() As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CCommonTime
    			Get
    				Return (myEndDateTime)
    			End Get
    			Set(ByVal Value As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CCommonTime)
    				myEndDateTime = Value
    			End Set
    		End Property
    		Public Property Period() As String
    			Get
    				Return (myPeriod)
    			End Get
    			Set(ByVal Value As String)
    				myPeriod = Value
    			End Set
    		End Property

    		'Constructor clear all
    		Public Sub New()

    		End Sub

    		'Class Function
    		'	Copy this object in contents
    		Public Function Copy() As CValidity
    			' The result is returned by assigning it to the function name. Both times come
    			' from CCommonTime.Copy rather than being passed across as the same references.
    			Dim cp As CValidity
    			cp = New CValidity
    			With cp
    				.StartDateTime = Me.StartDateTime.Copy
    				.EndDateTime = Me.EndDateTime.Copy
    				.Period = Me.Period
    			End With
    			Copy = cp
    		End Function

    		''' <summary>
    		''' Stops at the first mismatch. Period is compared case-sensitively, and a Nothing
    		''' argument throws on the first access.
    		''' </summary>
    		Public Overloads Function Equals(ByVal objInfo As CValidity) As Boolean
    			With objInfo
    				If Me.StartDateTime.Equals(.StartDateTime) = False Then
    					Return (False)
    				End If
    				If Me.EndDateTime.Equals(.EndDateTime) = False Then
    					Return (False)
    				End If
    				If Me.Period.Equals(.Period) = False Then
    					Return (False)
    				End If
    			End With
    			Return (True)
    		End Function

    	End Class
End Namespace
