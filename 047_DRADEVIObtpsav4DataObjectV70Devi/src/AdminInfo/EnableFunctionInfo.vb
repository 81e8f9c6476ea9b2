' Defines two data objects that pair a device serial number with function status data.
' CEnableFunctionInfo holds a list of function status entries, and CEnableFunctionInfo2 holds a
' single bit-status object. Each offers a Copy that copies the nested part through that part's own
' Copy. Each also offers an Equals that compares the serial number first, then the nested part.
' The XmlType attributes give the two types distinct XML names, EnableFunctionInfo and
' EnableFunctionInfo2.
Imports System.Xml.Serialization

Namespace AdminInfo
    <XmlType(TypeName:="EnableFunctionInfo")> _
    Public Class CEnableFunctionInfo
#Region " Field "
        Private myDeviceSerialNumber As String = ""
        ''' <summary>
        ''' The list is created up front so Copy and Equals can call into it on a fresh instance;
        ''' setting it to Nothing makes both calls throw.
        ''' </summary>
        Private myFunctionStatusList As EnableFunctionInfo.CFunctionStatusList = New EnableFunctionInfo.CFunctionStatusList()
#End Region

#Region " Prop "
        Public Property DeviceSerialNumber() As String
            Get
                Return myDeviceSerialNumber
            End Get
            Set(ByVal value As String)
                myDeviceSerialNumber = value
            End Set
        End Property

        ''' <summary>
        ''' This property serializes as an array element named FunctionStatusList, after the
        ''' property. Its children are FunctionStatus elements of type CFunctionStatus, and both
        ''' levels are written without namespace qualification.
        ''' </summary>
        <XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
        XmlArrayItem("FunctionStatus", GetType(EnableFunctionInfo.CFunctionStatus), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property FunctionStatusList() As EnableFunctionInfo.CFunctionStatusList
            Get
                Return myFunctionStatusList
            End Get
            Set(ByVal Value As EnableFunctionInfo.CFunctionStatusList)
                myFunctionStatusList = Value
            End Set
        End Property
#End Region

#Region " Method "
        Public Function Copy() As CEnableFunctionInfo
            Dim objResult As CEnableFunctionInfo = New CEnableFunctionInfo()
            objResult.DeviceSerialNumber = Me.DeviceSerialNumber
            ' The list is copied through its own Copy rather than shared, so editing the copy's
            ' list leaves this one unchanged.
            objResult.FunctionStatusList = Me.FunctionStatusList.Copy()

            Return objResult
        End Function

        Public Overloads Function Equals(ByVal objInfo As CEnableFunctionInfo) As Boolean
            ' objInfo must not be Nothing. The serial number is compared by exact, case-sensitive
            ' text before the list is compared.
            With objInfo
                If Me.DeviceSerialNumber.Equals(.DeviceSerialNumber) = False Then
                    Return False
                End If
                If Me.FunctionStatusList.Equals(.FunctionStatusList) = False Then
                    Return False
                End If

            End With
            Return True
        End Function
#End Region

    End Class
    <XmlType(TypeName:="EnableFunctionInfo2")> _
    Public Class CEnableFunctionInfo2

#Region " Field "
        Private myDeviceSerialNumber As String = ""
        ''' <summary>
        ''' The bit-status object is created up front for the same reason as the list above: Copy
        ''' and Equals call into it without a Nothing check.
        ''' </summary>
        Private myFunctionBitStatus As EnableFunctionInfo.CFunctionBitStatus = New EnableFunctionInfo.CFunctionBitStatus()

#End Region

#Region " Prop "
        Public Property DeviceSerialNumber() As String
            Get
                Return myDeviceSerialNumber
            End Get
            Set(ByVal value As String)
                myDeviceSerialNumber = value
            End Set
        End Property

        Public Property FunctionBitStatus() As EnableFunctionInfo.CFunctionBitStatus
            Get
                Return myFunctionBitStatus
            End Get
            Set(ByVal Value As EnableFunctionInfo.CFunctionBitStatus)
                myFunctionBitStatus = Value
            End Set
        End Property
#End Region

#Region " Method "
        Public Function Copy() As CEnableFunctionInfo2
            Dim objResult As CEnableFunctionInfo2 = New CEnableFunctionInfo2()
            objResult.DeviceSerialNumber = Me.DeviceSerialNumber
            ' The bit-status object is copied through its own Copy, so the two instances do not
            ' share it.
            objResult.FunctionBitStatus = Me.FunctionBitStatus.Copy()

            Return objResult
        End Function

        Public Overloads Function Equals(ByVal objInfo As CEnableFunctionInfo2) As Boolean
            ' objInfo must not be Nothing. A serial number mismatch returns False before the bit
            ' status is compared.
            With objInfo
                If Me.DeviceSerialNumber.Equals(.DeviceSerialNumber) = False Then
                    Return False
                End If
                If Me.FunctionBitStatus.Equals(.FunctionBitStatus) = False Then
                    Return False
                End If

            End With
            Return True
        End Function

#End Region

    End Class
End Namespace
