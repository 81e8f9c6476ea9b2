' Holds the device's permanent system settings: a device name/address child object and a key-mode
' text, normally one of the KEYMODE_ constants. Copy duplicates the child through its own Copy and
' assigns the text directly. Equals compares the same two members, child first, and stops at the
' first difference.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
	Public Class CSystemPermanentSetting

		''' <summary>
		''' Key-mode texts. myKeyMode starts as an empty string rather than KEYMODE_NONE, so a fresh
		''' instance and one set to KEYMODE_NONE compare unequal.
		''' </summary>
		Public Const KEYMODE_NONE			As String = "None"
		Public Const KEYMODE_KEY_COUNTER	As String = "KeyCounter"
		Public Const KEYMODE_ADMIN_MACHINE	As String = "AdminMachine"
		Public Const KEYMODE_VENDOR			As String = "Vendor"
		Public Const KEYMODE_ADMIN_MACHINE_KM As String = "AdminMachineKM"
		Public Const KEYMODE_VENDOR_KM		As String = "VendorKM"
		Public Const KEYMODE_PAGEACCESS		As String = "PageAccess"
		Public Const KEYMODE_KEY_COUNTER_IFVENDOR	As String = "KeyCounterIFVendor"

		' 装置名、アドレス情報 
		Private myDeviceNameAddrSetting  As New CDeviceNameAddrSetting() 

		' K-AS 
		Private myKeyMode As String = "" 

        ''' <exclude/>
		Public Property DeviceNameAddrSetting() As CDeviceNameAddrSetting
		    Get
                ' Returns the live child object, so edits through it change this instance.
                Return myDeviceNameAddrSetting
		    End Get
		    Set(value as CDeviceNameAddrSetting)
				myDeviceNameAddrSetting = value
		    End Set
		End Property
		
        ''' <exclude/>
		Public Property KeyMode() As String
		    Get
                Return myKeyMode
		    End Get
		    Set(value as String)
				myKeyMode = value
		    End Set
		End Property
	
    	''' <exclude/>
		Public Sub New()
		End Sub
		
        ''' <exclude/>
		Public Function Copy() As CSystemPermanentSetting
			Dim ret As New CSystemPermanentSetting()

			With ret
				' The child is copied through its own Copy, so the new instance does not share
				' this one's reference.
				.DeviceNameAddrSetting = Me.DeviceNameAddrSetting.Copy()
				.KeyMode = Me.KeyMode
			End With
			Return ret
		End Function
		
		'===========================================================================
		' Summary   : 内容を比較する。
		'           : 
		' Parameters: CSystemPermanentSetting
		' Returns   : 
		'===========================================================================
        Public Overloads Function Equals(ByVal objInfo As CSystemPermanentSetting) As Boolean
			' KeyMode uses an ordinal, case-sensitive String.Equals. objInfo, both KeyMode values
			' and this side's DeviceNameAddrSetting must be non-Nothing.
			With DirectCast(objInfo, CSystemPermanentSetting)
				If Not Me.DeviceNameAddrSetting.Equals( .DeviceNameAddrSetting) Then
					Return False
				End If
				If Not Me.KeyMode.Equals( .KeyMode) Then
					Return False
				End If
			End With
			Return True
		End Function

	End Class
End Namespace
