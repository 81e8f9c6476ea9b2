Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Namespace AdminSetting.Permanent.Parameter
	''' <summary>
	''' Night Time Class for parameter of permanent value
	''' </summary>
	''' <remarks></remarks>
	Public Class CNightTime
		''' <summary>
		''' The new object is created. 
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
			' Every string starts as "" and both times start as objects, so a new instance can be
			' copied and compared without a null check.
			Me.myPrintOn = ""
			'* The object is created.
			Me.myStartTime = New CCommonTimeAccessValue()
			Me.myEndTime = New CCommonTimeAccessValue()
		End Sub
		Private myPrintOn As String
		''' <summary>Set/Get Print On</summary>
		''' <value>String</value>
		''' <returns>String</returns>
		Public Property PrintOn() As String
			Get
				Return Me.myPrintOn
			End Get
			Set(ByVal value As String)
				Me.myPrintOn = value
			End Set
		End Property

		Private myStartTime As CCommonTimeAccessValue
		''' <summary>Set/Get StartTime</summary>
		''' <value>CCommonTimeAccess</value>
		''' <returns>CCommonTimeAccess</returns>
		Public Property StartTime() As CCommonTimeAccessValue
			Get
				Return Me.myStartTime
			End Get
			Set(ByVal value As CCommonTimeAccessValue)
				Me.myStartTime = value
			End Set
		End Property

		Private myEndTime As CCommonTimeAccessValue
		''' <summary>Set/Get EndTime</summary>
		''' <value>CCommonTimeAccess</value>
		''' <returns>CCommonTimeAccess</returns>
		Public Property EndTime() As CCommonTimeAccessValue
			Get
				Return Me.myEndTime
			End Get
			Set(ByVal value As CCommonTimeAccessValue)
				Me.myEndTime = value
			End Set
		End Property
		''' <summary>
		''' Return deep copy of the object.
		''' </summary>
		''' <returns>CNightTime</returns>
		''' <remarks></remarks>
		Public Function Copy() As CNightTime
			' Copy needs StartTime and EndTime to be set. The setters accept Nothing, and then the
			' Copy calls throw NullReferenceException.
			Dim obj As New CNightTime
			With obj
				.PrintOn = Me.PrintOn
				.StartTime = Me.StartTime.Copy
				.EndTime = Me.EndTime.Copy
			End With
			Return obj
		End Function

		''' <summary>
		''' Return true if all values of objInfo equal the one of this object.
		''' </summary>
		''' <param name="objInfo">The CNightTime object is used to compare values.</param>
		''' <returns>true or false</returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CNightTime) As Boolean
			' objInfo must not be Nothing. PrintOn is compared with String.Equals, which is
			' ordinal and case-sensitive. The first mismatch returns False.
			With objInfo
				If Me.PrintOn.Equals(.PrintOn) = False Then
					Return False
				End If
				If Me.StartTime.Equals(.StartTime) = False Then
					Return False
				End If
				If Me.EndTime.Equals(.EndTime) = False Then
					Return False
				End If
			End With
			Return True
		End Function

	End Class
End Namespace
