' Pairs a device name/address block with a key-mode string for the permanent system settings. Copy
' takes the block from its own Copy and passes the string across; Equals compares the block and
' then the string, stopping at the first mismatch.
#Region " Import Namespace "

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter

#End Region


Namespace AdminSetting.Permanent

	<XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent")> _
	Public Class CSystemPermanentSetting

		Private myDeviceNameAddrSetting As CDeviceNameAddrSetting = New CDeviceNameAddrSetting
		''' <summary>
		''' Starts empty so that Equals can call KeyMode.Equals on a new instance; the string is
		''' compared ordinally and case-sensitively.
		''' </summary>
		Private myKeyMode As String = ""


		Public Property DeviceNameAddrSetting() As CDeviceNameAddrSetting
			Get
				Return myDeviceNameAddrSetting
			End Get
			Set(ByVal Value As CDeviceNameAddrSetting)

				myDeviceNameAddrSetting = Value
			End Set
		End Property

		Public Property KeyMode() As String
			Get
				Return myKeyMode
			End Get
			Set(ByVal Value As String)

				myKeyMode = Value
			End Set
		End Property


		Public Function Copy() As CSystemPermanentSetting

			Dim objCopy, objTemp As CSystemPermanentSetting
			objCopy = New CSystemPermanentSetting
			objTemp = objCopy
			With objTemp

				.DeviceNameAddrSetting = DeviceNameAddrSetting.Copy
				.KeyMode = KeyMode
			End With
			objTemp = Nothing
			Return objCopy
		End Function

		''' <summary>
		''' A null argument throws NullReferenceException at the first member access.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CSystemPermanentSetting) As Boolean

			Dim objTarget As CSystemPermanentSetting = objInfo
			If (Not Me.DeviceNameAddrSetting.Equals(objTarget.DeviceNameAddrSetting)) Then
				Return (False)

			ElseIf (Not Me.KeyMode.Equals(objTarget.KeyMode)) Then
				Return (False)
			Else
				objTarget = Nothing
				Return (True)
			End If
		End Function
    End Class
    
End Namespace
