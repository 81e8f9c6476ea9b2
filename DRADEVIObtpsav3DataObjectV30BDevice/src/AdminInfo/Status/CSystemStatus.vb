' Carries six mode and lock indicators as plain strings that XmlSerializer maps through the public
' properties; nothing here interprets their values. Copy and Equals walk the same six fields in
' the same order, so adding a field means adding it to both.
Imports System.Xml.Serialization

Namespace AdminInfo.Status
    	''' <summary>
    	''' Class that defines the CSystemStatus
    	''' </summary>
    	''' <remarks></remarks>
       <XmlType(Namespace:="DataObjectV30B.Device.AdminInfo.Status")> _
    	Public Class CSystemStatus
    		'Member variables for all properties in CDeviceSystemReadStatus
    		Private myServiceMode As String = ""
    		''' <summary>
    		''' Starting at "" lets Equals run on a fresh or partly deserialized instance; a Nothing
    		''' value can only come in through a setter call.
    		''' </summary>
    		Private myAdminMode As String = ""
    		Private myDeviceLock As String = ""
    		Private myTwainLock As String = ""
    		Private myProgramUpdate As String = ""
    		Private myInterrupt As String = ""

    		'----public properties
    		Public Property ServiceMode() As String
    			Get
    				Return Me.myServiceMode
    			End Get
    			Set(ByVal value As String)
    				Me.myServiceMode = value
    			End Set
    		End Property


    		Public Property AdminMode() As String
    			Get
    				Return Me.myAdminMode
    			End Get
    			Set(ByVal value As String)
    				Me.myAdminMode = value
    			End Set
    		End Property

    		Public Property DeviceLock() As String
    			Get
    				Return Me.myDeviceLock
    			End Get
    			Set(ByVal value As String)
    				Me.myDeviceLock = value
    			End Set
    		End Property

    		Public Property TwainLock() As String
    			Get
    				Return Me.myTwainLock
    			End Get
    			Set(ByVal value As String)
    				Me.myTwainLock = value
    			End Set
    		End Property

    		Public Property ProgramUpdate() As String
    			Get
    				Return Me.myProgramUpdate
    			End Get
    			Set(ByVal value As String)
    				Me.myProgramUpdate = value
    			End Set
    		End Property

    		Public Property Interrupt() As String
    			Get
    				Return Me.myInterrupt
    			End Get
    			Set(ByVal value As String)
    				Me.myInterrupt = value
    			End Set
    		End Property

    		'-------------for Support Test-------------------------- 
    		Public Function Copy() As CSystemStatus
    			' Each string reference is copied; since strings are immutable, later assignments
    			' on either object do not reach the other.
    			Dim tmpObj As New CSystemStatus
    			With tmpObj
    				.ServiceMode = Me.ServiceMode
    				.AdminMode = Me.AdminMode
    				.DeviceLock = Me.DeviceLock
    				.TwainLock = Me.TwainLock
    				.ProgramUpdate = Me.ProgramUpdate
    				.Interrupt = Me.Interrupt
    			End With
    			Return tmpObj
    		End Function

    		''' <summary>
    		''' Stops at the first field that differs, comparing ordinally and case-sensitively.
    		''' Throws NullReferenceException when objInfo is Nothing or a field on this side is
    		''' Nothing; Nothing on the other side only gives False.
    		''' </summary>
    		Public Function Equals(ByVal objInfo As CSystemStatus) As Boolean
    			With objInfo
    				If Not Me.ServiceMode.Equals(.ServiceMode) Then Return False
    				If Not Me.AdminMode.Equals(.AdminMode) Then Return False
    				If Not Me.DeviceLock.Equals(.DeviceLock) Then Return False
    				If Not Me.TwainLock.Equals(.TwainLock) Then Return False
    				If Not Me.ProgramUpdate.Equals(.ProgramUpdate) Then Return False
    				If Not Me.Interrupt.Equals(.Interrupt) Then Return False
    			End With
    			Return True
    		End Function

    	End Class
End Namespace
