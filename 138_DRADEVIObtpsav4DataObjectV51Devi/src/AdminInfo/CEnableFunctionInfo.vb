' Two serializable records pair a device serial number with that device's enabled-function data.
' CEnableFunctionInfo carries the data as a list of function-status entries, and
' CEnableFunctionInfo2 carries it as a single bit-status object. Both constructors set the serial
' to an empty string and create an empty payload, so Copy and Equals can run on a fresh object
' without meeting Nothing. Copy copies the serial and delegates the payload to its own Copy.
' Equals compares the serial first and then the payload.
Namespace AdminInfo
    ''' <summary>
    ''' XmlType makes the serializer name this type "EnableFunctionInfo" instead of the class name.
    ''' </summary>
    <Xml.Serialization.XmlType(TypeName:="EnableFunctionInfo")> _
    Public Class CEnableFunctionInfo

        Public Sub New()
            myDeviceSerialNumber = ""
            myFunctionStatusList = New EnableFunctionInfo.CFunctionStatusList
        End Sub

        'Property
        Private myDeviceSerialNumber As String
        Public Property DeviceSerialNumber() As String
            Get
                Return myDeviceSerialNumber
            End Get

            Set(ByVal Value As String)
                myDeviceSerialNumber = Value
            End Set
        End Property

        'Property
        Private myFunctionStatusList As EnableFunctionInfo.CFunctionStatusList
        ''' <summary>
        ''' With these attributes the serializer writes the list as a wrapper element whose children
        ''' are named FunctionStatus, unqualified by namespace, and reads each child back as
        ''' CFunctionStatus.
        ''' </summary>
        <Xml.Serialization.XmlArray(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        <Xml.Serialization.XmlArrayItem(ElementName:="FunctionStatus", Type:=GetType(EnableFunctionInfo.CFunctionStatus), Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property FunctionStatusList() As EnableFunctionInfo.CFunctionStatusList
            Get
                Return myFunctionStatusList
            End Get

            Set(ByVal Value As EnableFunctionInfo.CFunctionStatusList)
                myFunctionStatusList = Value
            End Set
        End Property


        'Method
        Public Function Copy() As CEnableFunctionInfo
            ' Assigning to Copy sets the return value, and With Copy fills that same new object;
            ' the serial string can be shared because strings are immutable, while the list gets
            ' its own Copy.
            Copy = New CEnableFunctionInfo
            With Copy
                .DeviceSerialNumber = DeviceSerialNumber
                .FunctionStatusList = FunctionStatusList.Copy
            End With
        End Function

        Public Overloads Function Equals(ByVal objInfo As CEnableFunctionInfo) As Boolean
            ' objInfo must not be Nothing. String.Equals is ordinal and case-sensitive, so "a1"
            ' and "A1" are different serials, and the call throws if this object's serial was set
            ' to Nothing.
            With objInfo
                'Compare Properties
                If Not DeviceSerialNumber.Equals(objInfo.DeviceSerialNumber) Then Return False
                If (FunctionStatusList.Equals(objInfo.FunctionStatusList) = False) Then Return False

                Return True
            End With
        End Function

    End Class

    ''' <summary>
    ''' Same layout and rules as CEnableFunctionInfo, but serialized under the type name
    ''' "EnableFunctionInfo2" and holding one bit-status object instead of a list.
    ''' </summary>
    <Xml.Serialization.XmlType(TypeName:="EnableFunctionInfo2")> _
    Public Class CEnableFunctionInfo2

        Public Sub New()
            myDeviceSerialNumber = ""
            myFunctionBitStatus = New EnableFunctionInfo.CFunctionBitStatus
        End Sub

        'Property
        Private myDeviceSerialNumber As String
        Public Property DeviceSerialNumber() As String
            Get
                Return myDeviceSerialNumber
            End Get

            Set(ByVal Value As String)
                myDeviceSerialNumber = Value
            End Set
        End Property

        Private myFunctionBitStatus As EnableFunctionInfo.CFunctionBitStatus
        Public Property FunctionBitStatus() As EnableFunctionInfo.CFunctionBitStatus
            Get
                Return myFunctionBitStatus
            End Get

            Set(ByVal Value As EnableFunctionInfo.CFunctionBitStatus)
                myFunctionBitStatus = Value
            End Set
        End Property

        'Method
        Public Function Copy() As CEnableFunctionInfo2
            Copy = New CEnableFunctionInfo2
            With Copy
                .DeviceSerialNumber = DeviceSerialNumber
                .FunctionBitStatus = FunctionBitStatus.Copy
            End With
        End Function

        Public Overloads Function Equals(ByVal objInfo As CEnableFunctionInfo2) As Boolean
            With objInfo
                'Compare Properties
                If Not DeviceSerialNumber.Equals(objInfo.DeviceSerialNumber) Then Return False
                If (FunctionBitStatus.Equals(objInfo.FunctionBitStatus) = False) Then Return False

                Return True
            End With
        End Function
    End Class

End Namespace
