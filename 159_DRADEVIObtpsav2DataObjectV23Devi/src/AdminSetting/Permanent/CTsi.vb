' Holds a Tsi setting: an enable value stored as text, a NotExistSpecifiedBox string and a Tsi
' collection. Copy and Equals work member by member, and the collection is handled by its own Copy
' and Equals.
#Region " Import Namespace "

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter

#End Region


Namespace AdminSetting.Permanent

	<XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent")> _
	Public Class CTsi

		''' <summary>
		''' Starts as CStr(False), that is "False". This class has no Boolean wrapper, so callers
		''' read the text themselves, and Equals treats "false" and "False" as different.
		''' </summary>
		Private myEnable As String = CStr(False)
		Private myNotExistSpecifiedBox As String = ""
		Private myTsiList As CTsiCollection = New CTsiCollection


		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)

				myEnable = Value
			End Set
		End Property

		Public Property NotExistSpecifiedBox() As String
			Get
				Return myNotExistSpecifiedBox
			End Get
			Set(ByVal Value As String)

				myNotExistSpecifiedBox = Value
			End Set
		End Property

		Public Property TsiList() As CTsiCollection
			Get
				Return myTsiList
			End Get
			Set(ByVal Value As CTsiCollection)

				myTsiList = Value
			End Set
		End Property


		Public Function Copy() As CTsi

			Dim objCopy, objTemp As CTsi
			objCopy = New CTsi
			objTemp = objCopy
			With objTemp

				.Enable = Enable
				.NotExistSpecifiedBox = NotExistSpecifiedBox
				.TsiList = TsiList.Copy
			End With
			objTemp = Nothing
			Return objCopy
		End Function

		''' <summary>
		''' Stops at the first mismatch; a null argument throws NullReferenceException.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CTsi) As Boolean

			Dim objTarget As CTsi = objInfo
			If (Not Me.Enable.Equals(objTarget.Enable)) Then
				Return (False)

			ElseIf (Not Me.NotExistSpecifiedBox.Equals(objTarget.NotExistSpecifiedBox)) Then
				Return (False)

			ElseIf (Not Me.TsiList.Equals(objTarget.TsiList)) Then
				Return (False)
			Else
				objTarget = Nothing
				Return (True)
			End If
		End Function
    End Class
    
End Namespace
