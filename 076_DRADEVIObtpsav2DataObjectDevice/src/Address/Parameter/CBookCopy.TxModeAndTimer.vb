Imports PSLibrary.Constant
Imports DRADEVIO.bt.psa.v2.DataObject.Enums
Imports System
Imports System.Xml
Imports System.Xml.Serialization

Namespace Address.Parameter

	<Xml.Serialization.XmlTypeAttribute(Namespace:="DataObject.Device.Address.Parameter")>
	Public Class CTxMode
		''' <summary>
		''' On/Off enable
		''' </summary>
		Private myEnable As String = ""
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property

		''' <summary>
		''' Mode
		''' : BookLeft
		''' : BookRight
		''' </summary>
		Private myMode As String = ""
		Public Property Mode() As String
			Get
				Return myMode
			End Get
			Set(ByVal Value As String)
				myMode = Value
			End Set
		End Property

		''' <summary>
		''' XmlSerializer needs this public parameterless constructor to rebuild the object.
		''' </summary>
		Public Sub New()
		End Sub

		Public Function Copy() As CTxMode
			Dim objInfo As New CTxMode()

			With objInfo
				.Enable = Enable
				.Mode = Mode
			End With

			Return objInfo
		End Function

		''' <summary>
		''' Case-sensitive ordinal comparison; a Nothing argument throws NullReferenceException.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CTxMode) As Boolean
			With objInfo
				If Not Enable.Equals(.Enable) Then
					Return False
				End If
				If Not Mode.Equals(.Mode) Then
					Return False
				End If
			End With

			Return True
		End Function

		''' <summary>
		''' Set to default value
		''' </summary>
		''' <remarks></remarks>
		Public Sub SetDefault()
			myEnable = ""
			myMode = ""
		End Sub
	End Class

	''' <summary>
	''' Timer Access Value Format object class
	''' </summary>
	<Xml.Serialization.XmlTypeAttribute(Namespace:="DataObject.Device.Address.Parameter")>
	Public Class CTimeAccessValue
		''' <summary>
		''' Hour : 0-23
		''' </summary>
		Private myHour As String = "0"
		''' <summary>
		''' The 0-23 range is not enforced here; any text is stored. Equals compares text, so "7"
		''' and "07" differ.
		''' </summary>
		Public Property Hour() As String
			Get
				Return myHour
			End Get
			Set(ByVal Value As String)
				myHour = Value
			End Set
		End Property

		''' <summary>
		''' Minute : 0-59
		''' </summary>
		Private myMinute As String = "0"
		Public Property Minute() As String
			Get
				Return myMinute
			End Get
			Set(ByVal Value As String)
				myMinute = Value
			End Set
		End Property

		''' <summary>
		''' CTimeAccessValue constructor
		''' </summary>
		Public Sub New()
		End Sub

		''' <summary>
		''' Clone
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CTimeAccessValue
			Dim objInfo As New CTimeAccessValue()
			With objInfo
				.Hour = Hour
				.Minute = Minute
			End With

			Return objInfo
		End Function

		''' <summary>
		''' Equals function
		''' </summary>
		''' <param name="objInfo"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CTimeAccessValue) As Boolean
			With objInfo
				If Not Hour.Equals(.Hour) Then
					Return False
				End If
				If Not Minute.Equals(.Minute) Then
					Return False
				End If
			End With

			Return True
		End Function

		''' <summary>
		''' Set to default value
		''' </summary>
		''' <remarks></remarks>
		Public Sub SetDefault()
			' Same "0" values a new instance starts with.
			myHour = "0"
			myMinute = "0"
		End Sub
	End Class

	''' <summary>
	''' Timer Format object class
	''' </summary>
	<Xml.Serialization.XmlTypeAttribute(Namespace:="DataObject.Device.Address.Parameter")>
	Public Class CTimer
		''' <summary>
		''' Timer enable
		''' </summary>
		Private myEnable As String = ""
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property

		''' <summary>
		''' CTimeAccessValue object
		''' </summary>
		Private myTimeAccessValue As CTimeAccessValue = New CTimeAccessValue()
		Public Property TimeAccessValue() As CTimeAccessValue
			Get
				Return myTimeAccessValue
			End Get
			Set(ByVal Value As CTimeAccessValue)
				' Stores the given reference, so later changes by the caller show through, and
				' Nothing makes Copy and Equals throw.
				myTimeAccessValue = Value
			End Set
		End Property

		''' <summary>
		''' CTimer contructor
		''' </summary>
		Public Sub New()
		End Sub

		''' <summary>
		''' Clone
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CTimer
			Dim objInfo As New CTimer()

			With objInfo
				.Enable = Enable
				' The child is cloned, so changing the copy's time leaves this timer unchanged.
				.TimeAccessValue = TimeAccessValue.Copy()
			End With

			Return objInfo
		End Function

		''' <summary>
		''' Equals function
		''' </summary>
		''' <param name="objInfo"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CTimer) As Boolean
			With objInfo
				If Not Enable.Equals(.Enable) Then
					Return False
				End If
				' Delegates to CTimeAccessValue.Equals, so a Nothing child on either side throws
				' NullReferenceException.
				If Not TimeAccessValue.Equals(.TimeAccessValue) Then
					Return False
				End If
			End With

			Return True
		End Function

		''' <summary>
		''' Set to default value
		''' </summary>
		''' <remarks></remarks>
		Public Sub SetDefault()
			' False is converted to the text "False", so after a reset Enable holds "False" rather
			' than the initial "", and a reset timer does not equal a new one.
			myEnable = False
			myTimeAccessValue.SetDefault()
		End Sub

		''' <summary>
		''' XmlIgnore keeps this Boolean view out of the XML; only the Enable text is stored.
		''' Reading converts the text: "True" or "False" in any case, or a number, convert, but the
		''' initial "" throws InvalidCastException.
		''' </summary>
		<Xml.Serialization.XmlIgnore()>
		Public Property IsEnable() As Boolean
			Get
				Return myEnable
			End Get
			Set(ByVal Value As Boolean)
				myEnable = Value
			End Set
		End Property
	End Class
End Namespace
