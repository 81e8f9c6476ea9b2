' Holds the device's printer, scanner, system, power and temporary-rescue status objects, and two
' enable-function records keyed by a device serial number, as types that XmlSerializer maps to and
' from XML. Each class here follows the same pattern. It has a public read-write property for each
' field so the serializer can fill it, and a field initializer or constructor that leaves no
' member Nothing. Its Copy builds a new instance and fills every member, and its typed Equals
' compares members in a fixed order and stops at the first difference. Nested objects are copied
' and compared by calling their own Copy and Equals, so the results also depend on those classes.
Namespace AdminInfo

    ''' <summary>
    ''' XmlSerializer places this type's elements in the XML namespace given here, so XML read back
    ''' into it must use the same namespace.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV422.Device.AdminInfo")> Public Class CDeviceStatusInfo

        '================================================================================
        '   Declare variables
        '================================================================================
        Private myPrinterStatus As New Status.CPrinterStatus
        ''' <summary>
        ''' These field initializers give every new instance its own five status objects, so the
        ''' properties are not Nothing unless a caller sets them so; Copy and Equals rely on that
        ''' because they call into each one.
        ''' </summary>
        Private myScannerStatus As New Status.CScannerStatus
        Private mySystemStatus As New Status.CSystemStatus
        Private myPowerStatus As New Status.CPowerStatus
        Private myTemporaryRescue As New Status.CTemporaryRescue

#Region "Utilities "

        ''' <summary>
        ''' Each setter stores the reference it is given without copying, so the caller and this
        ''' object then share the same status object; use Copy when an independent value is needed.
        ''' </summary>
        Public Property PrinterStatus() As Status.CPrinterStatus
            Get
                Return Me.myPrinterStatus
            End Get
            Set(ByVal Value As Status.CPrinterStatus)
                Me.myPrinterStatus = Value
            End Set
        End Property

        Public Property ScannerStatus() As Status.CScannerStatus
            Get
                Return Me.myScannerStatus
            End Get
            Set(ByVal Value As Status.CScannerStatus)
                Me.myScannerStatus = Value
            End Set
        End Property

        Public Property SystemStatus() As Status.CSystemStatus
            Get
                Return Me.mySystemStatus
            End Get
            Set(ByVal Value As Status.CSystemStatus)
                Me.mySystemStatus = Value
            End Set
        End Property

        Public Property PowerStatus() As Status.CPowerStatus
            Get
                Return Me.myPowerStatus
            End Get
            Set(ByVal Value As Status.CPowerStatus)
                Me.myPowerStatus = Value
            End Set
        End Property

        Public Property TemporaryRescue() As Status.CTemporaryRescue
            Get
                Return Me.myTemporaryRescue
            End Get
            Set(ByVal Value As Status.CTemporaryRescue)
                Me.myTemporaryRescue = Value
            End Set
        End Property

#End Region

#Region " Copy "

        ''' <summary>
        ''' Returns a new instance in which each of the five members is replaced by the result of
        ''' that member's own Copy, so how deep the copy goes depends on those classes. Every member
        ''' must be non-Nothing here, since Copy is called on each.
        ''' </summary>
        Public Function Copy() As CDeviceStatusInfo

            Const METHOD_NAME As String = "Copy()"
            ' New runs the field initializers first and creates five status objects, which the
            ' With block below then replaces with the copies.
            Dim iRet As New CDeviceStatusInfo

            With iRet
                .PrinterStatus = Me.PrinterStatus.Copy
                .ScannerStatus = Me.ScannerStatus.Copy
                .SystemStatus = Me.SystemStatus.Copy
                .PowerStatus = Me.PowerStatus.Copy
                .TemporaryRescue = Me.TemporaryRescue.Copy
            End With

            Copy = iRet

        End Function

#End Region

#Region " Equals "

        ''' <summary>
        ''' This overload is picked only when the argument's static type is CDeviceStatusInfo;
        ''' called with an Object argument, the call resolves to the inherited Object.Equals, which
        ''' compares references. objInfo must not be Nothing, because the With block reads its
        ''' members directly.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDeviceStatusInfo) As Boolean

            Const METHOD_NAME As String = "Equals()"

            With objInfo

                ' Members are compared in the order printer, scanner, system, power, rescue, and
                ' the first mismatch returns False without checking the rest.
                If Not Me.PrinterStatus.Equals(.PrinterStatus) Then
                    Return False
                End If

                If Not Me.ScannerStatus.Equals(.ScannerStatus) Then
                    Return False
                End If

                If Not Me.SystemStatus.Equals(.SystemStatus) Then
                    Return False
                End If

                If Not Me.PowerStatus.Equals(.PowerStatus) Then
                    Return False
                End If

                If Not Me.TemporaryRescue.Equals(.TemporaryRescue) Then
                    Return False
                End If

            End With

            Return True

        End Function

#End Region

    End Class

    ''' <summary>
    ''' XmlSerializer gives this type the name EnableFunctionInfo in XML; it pairs a device serial
    ''' number with a list of per-function statuses.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="EnableFunctionInfo")> Public Class CEnableFunctionInfo

#Region " Declare "
        Private myDeviceSerialNumber As String
        Private myFunctionStatusList As EnableFunctionInfo.CFunctionStatusList
#End Region

#Region " Utilities "

        Public Property DeviceSerialNumber() As String
            Get
                Return Me.myDeviceSerialNumber
            End Get
            Set(ByVal Value As String)
                Me.myDeviceSerialNumber = Value
            End Set
        End Property
        ''' <summary>
        ''' XmlSerializer writes this property as one wrapping element whose children are named
        ''' FunctionStatus and read back as CFunctionStatus, both without namespace qualification.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItem("FunctionStatus", GetType(EnableFunctionInfo.CFunctionStatus), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        <System.Xml.Serialization.XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property FunctionStatusList() As EnableFunctionInfo.CFunctionStatusList
            Get
                Return Me.myFunctionStatusList
            End Get
            Set(ByVal Value As EnableFunctionInfo.CFunctionStatusList)
                Me.myFunctionStatusList = Value
            End Set
        End Property
#End Region

#Region " Constructor "

        ''' <summary>
        ''' Starting from an empty serial number and an empty list keeps Copy and Equals from
        ''' meeting Nothing on a fresh object, or on one the serializer fills only in part.
        ''' </summary>
        Public Sub New()
            '=== Utilities ===
            myDeviceSerialNumber = ""
            myFunctionStatusList = New EnableFunctionInfo.CFunctionStatusList
        End Sub

#End Region

#Region " Methods "

        '-------------------------------------------------------------------------------
        '   Copy
        '-------------------------------------------------------------------------------
        Public Function Copy() As CEnableFunctionInfo
            Dim objInfo As CEnableFunctionInfo = New CEnableFunctionInfo
            With objInfo
                ' Sharing the serial number string is enough because strings are immutable; the
                ' list goes through its own Copy instead of being shared.
                .DeviceSerialNumber = Me.DeviceSerialNumber
                .FunctionStatusList = Me.FunctionStatusList.Copy()
            End With
            Copy = objInfo
        End Function

        '-------------------------------------------------------------------------------
        '   Equals
        '-------------------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CEnableFunctionInfo) As Boolean
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so "ab" and "AB" differ; a Nothing
                ' serial number on this side throws, while a Nothing one on the other side gives
                ' False.
                If Not Me.DeviceSerialNumber.Equals(.DeviceSerialNumber) Then Return False
                If Not Me.FunctionStatusList.Equals(.FunctionStatusList) Then Return False
            End With
            Return True
        End Function

#End Region

    End Class

    '================================================================================
    '   Serialize by XmlSerializer
    '================================================================================
    <System.Xml.Serialization.XmlType(TypeName:="EnableFunctionInfo2")> Public Class CEnableFunctionInfo2
        ''' <summary>
        ''' This type has the same shape as CEnableFunctionInfo, but the per-function state is
        ''' carried by one CFunctionBitStatus object instead of a list, under the XML type name
        ''' EnableFunctionInfo2.
        ''' </summary>
        Private myDeviceSerialNumber As String
        Private myFunctionBitStatus As EnableFunctionInfo.CFunctionBitStatus

        Public Property DeviceSerialNumber() As String
            Get
                Return Me.myDeviceSerialNumber
            End Get
            Set(ByVal Value As String)
                Me.myDeviceSerialNumber = Value
            End Set
        End Property
        Public Property FunctionBitStatus() As EnableFunctionInfo.CFunctionBitStatus
            Get
                Return Me.myFunctionBitStatus
            End Get
            Set(ByVal Value As EnableFunctionInfo.CFunctionBitStatus)
                Me.myFunctionBitStatus = Value
            End Set
        End Property

        Public Sub New()

            '=== Utilities ===
            myDeviceSerialNumber = ""
            myFunctionBitStatus = New EnableFunctionInfo.CFunctionBitStatus

        End Sub
        '-------------------------------------------------------------------------------
        '   Copy
        '-------------------------------------------------------------------------------
        Public Function Copy() As CEnableFunctionInfo2
            Dim objInfo As CEnableFunctionInfo2 = New CEnableFunctionInfo2
            With objInfo
                .DeviceSerialNumber = Me.DeviceSerialNumber
                ' The new object gets the value returned by FunctionBitStatus.Copy rather than
                ' this object's reference.
                .FunctionBitStatus = Me.FunctionBitStatus.Copy()
            End With
            Copy = objInfo
        End Function

        '-------------------------------------------------------------------------------
        '   Equals
        '-------------------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CEnableFunctionInfo2) As Boolean
            With objInfo
                ' The serial number is checked first, then the bit status; the first difference
                ' ends the comparison with False.
                If Not Me.DeviceSerialNumber.Equals(.DeviceSerialNumber) Then Return False
                If Not Me.FunctionBitStatus.Equals(.FunctionBitStatus) Then Return False
            End With
            Return True
        End Function

    End Class


End Namespace
