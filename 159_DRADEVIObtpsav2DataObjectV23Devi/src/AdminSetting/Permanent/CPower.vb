' Holds the permanent power-saving settings: a low-power block, a sleep-mode block and a key
' naming which of the two is chosen. Copy rebuilds a new instance from each child's own Copy, and
' Equals compares the children and then the key. XmlType sets the XML namespace the serializer
' uses for this type.
#Region " Import Namespace "

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter

#End Region


Namespace AdminSetting.Permanent

	<XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent")> _
	Public Class CPower

		Private myLowPower As CLowPower = New CLowPower
		Private mySleepMode As CSleepMode = New CSleepMode
		''' <summary>
		''' Starts as "LowPower"; the setter stores any string, so values outside the two constants
		''' are kept as given.
		''' </summary>
		Private mySavePowerKey As String = SavePowerKey_LowPower
#Region " Consts "
		Public Const SavePowerKey_LowPower As String = "LowPower"
		Public Const SavePowerKey_SleepMode As String = "SleepMode"
#End Region

		Public Property LowPower() As CLowPower
			Get
				Return myLowPower
			End Get
			Set(ByVal Value As CLowPower)

				myLowPower = Value
			End Set
		End Property

		Public Property SleepMode() As CSleepMode
			Get
				Return mySleepMode
			End Get
			Set(ByVal Value As CSleepMode)

				mySleepMode = Value
			End Set
		End Property

		Public Property SavePowerKey() As String
			Get
				Return mySavePowerKey
			End Get
			Set(ByVal Value As String)

				mySavePowerKey = Value
			End Set
		End Property


		Public Function Copy() As CPower

			Dim objCopy, objTemp As CPower
			objCopy = New CPower
			objTemp = objCopy
			With objTemp

				.LowPower = LowPower.Copy
				.SleepMode = SleepMode.Copy
				.SavePowerKey = SavePowerKey
			End With
			objTemp = Nothing
			Return objCopy
		End Function

		''' <summary>
		''' Stops at the first differing member. A null argument, or a null member on this instance,
		''' throws NullReferenceException; the key compare is ordinal and case-sensitive, so
		''' "lowpower" does not equal "LowPower".
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CPower) As Boolean

			Dim objTarget As CPower = objInfo
			If (Not Me.LowPower.Equals(objTarget.LowPower)) Then
				Return (False)

			ElseIf (Not Me.SleepMode.Equals(objTarget.SleepMode)) Then
				Return (False)

			ElseIf (Not Me.SavePowerKey.Equals(objTarget.SavePowerKey)) Then
				Return (False)
			Else
				objTarget = Nothing
				Return (True)
			End If
		End Function
    End Class
    
End Namespace
