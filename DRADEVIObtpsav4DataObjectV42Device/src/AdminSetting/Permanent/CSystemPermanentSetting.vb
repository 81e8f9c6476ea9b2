' Holds two system-wide permanent settings, a device name/address object and a key mode string,
' and supports cloning and field-by-field comparison of them. Copy builds a new instance and fills
' it from the getters, duplicating the nested object through its own Copy. Equals checks the same
' two values in the same order and stops at the first mismatch.
Namespace AdminSetting.Permanent
    Public Class CSystemPermanentSetting
#Region "Member Variables - Read/Write Property"

        ''' <summary>
        ''' Created when the instance is built so Copy and Equals can call into it on a fresh
        ''' instance; setting it to Nothing makes both of them throw NullReferenceException.
        ''' </summary>
        Private myDeviceNameAddrSetting As New Parameter.CDeviceNameAddrSetting()
        ''' <summary>
        ''' Starts empty, which matches none of the KEYMODE_ constants below, and the setter stores
        ''' any string without checking it.
        ''' </summary>
        Private myKeyMode As String = ""

#End Region

#Region " Constants "
        ''' <summary>
        ''' Intended KeyMode values; nothing in this class enforces them.
        ''' </summary>
        Public Const KEYMODE_NONE As String = "None"
        Public Const KEYMODE_KEY_COUNTER As String = "KeyCounter"
        Public Const KEYMODE_ADMIN_MACHINE As String = "AdminMachine"
        Public Const KEYMODE_VENDOR As String = "Vendor"
        Public Const KEYMODE_ADMIN_MACHINE_KM As String = "AdminMachineKM"
        Public Const KEYMODE_VENDOR_KM As String = "VendorKM"
        Public Const KEYMODE_PAGEACCESS As String = "PageAccess"
        Public Const KEYMODE_KEY_COUNTER_IFVENDOR As String = "KeyCounterIFVendor"
#End Region

#Region " New "
        '''<summary>
        ''' Constructor
        '''</summary>
        '''<remarks>
        '''</remarks>
        Public Sub New()

        End Sub
#End Region

#Region " Property "

        '''<summary>
        ''' DeviceNameAddrSetting
        '''</summary>
        '''<remarks>
        ''' </remarks>
        Public Property DeviceNameAddrSetting() As Parameter.CDeviceNameAddrSetting
            Get
                Return myDeviceNameAddrSetting
            End Get
            Set(ByVal value As Parameter.CDeviceNameAddrSetting)
                myDeviceNameAddrSetting = value
            End Set
        End Property

        '''<summary>
        ''' KeyMode 
        '''</summary>
        '''<remarks>
        ''' </remarks>
        Public Property KeyMode() As String
            Get
                Return myKeyMode
            End Get
            Set(ByVal value As String)
                myKeyMode = value
            End Set
        End Property

#End Region

#Region " Method "
        '''<summary>
        ''' Make the copy of itself.
        '''</summary>
        '''<remarks>
        ''' Make the copy of itself.
        '''</remarks>
        Public Function Copy() As CSystemPermanentSetting
            Dim cloneObjInfo As New CSystemPermanentSetting()

            With cloneObjInfo
                ' Copied through its own Copy so the clone does not share the nested instance with
                ' the original.
                .DeviceNameAddrSetting() = Me.DeviceNameAddrSetting().Copy()
                ' Plain assignment is enough here because .NET strings are immutable.
                .KeyMode = Me.KeyMode
            End With
            Return cloneObjInfo
        End Function

        '''<summary>
        ''' Checks equality of values
        '''</summary>
        '''<remarks>
        ''' Checks equality of values of two instances
        '''</remarks>
        Public Function Equals(ByVal objInfo As CSystemPermanentSetting) As Boolean
            Dim tmpObjInfo As CSystemPermanentSetting

            ' objInfo must not be Nothing, since the first member access on it would throw
            ' NullReferenceException.
            tmpObjInfo = objInfo
            If False = Me.DeviceNameAddrSetting().Equals(tmpObjInfo.DeviceNameAddrSetting()) Then Return False
            ' String.Equals is ordinal and case-sensitive; a Nothing KeyMode on this instance
            ' throws instead of returning False.
            If False = Me.KeyMode.Equals(tmpObjInfo.KeyMode) Then Return False
            tmpObjInfo = Nothing

            Return True
        End Function

#End Region
    End Class
End Namespace
