' Defines two serialisable records that pair a device serial number with that device's function
' state. CEnableFunctionInfo keeps the state as a list of function status entries, and
' CEnableFunctionInfo2 keeps it as a single CFunctionBitStatus object. Both create their members
' at declaration, so a new instance has an empty serial number and an empty state object. In each
' class, Copy copies the serial number and hands the state to its own Copy, and Equals compares
' the serial number first and then the state.
Imports System.Xml.Schema
Imports System.Xml.Serialization

Namespace AdminInfo
    <XmlType("EnableFunctionInfo")> Public Class CEnableFunctionInfo

        Dim myDeviceSerialNumber As String = ""
        ''' <summary>
        ''' The list is created at declaration, so Copy and Equals can call into it on a new
        ''' instance.
        ''' </summary>
        Dim myFunctionStatusList As New Device.AdminInfo.EnableFunctionInfo.CFunctionStatusList

        Public Property DeviceSerialNumber As String
            Get
                Return Me.myDeviceSerialNumber
            End Get
            Set(ByVal Value As String)
                Me.myDeviceSerialNumber = Value
            End Set
        End Property

        ''' <summary>
        ''' Each entry is written as an element named FunctionStatus of type CFunctionStatus. Both
        ''' the wrapping element and its items are written in unqualified form, without namespace
        ''' qualification.
        ''' </summary>
        <XmlArrayItem("FunctionStatus", GetType(AdminInfo.EnableFunctionInfo.CFunctionStatus), Form:= _
            XmlSchemaForm.Unqualified), XmlArray(Form:=XmlSchemaForm.Unqualified)> _
                Public Property FunctionStatusList As Device.AdminInfo.EnableFunctionInfo.CFunctionStatusList
            Get
                Return Me.myFunctionStatusList
            End Get
            Set(ByVal Value As Device.AdminInfo.EnableFunctionInfo.CFunctionStatusList)
                Me.myFunctionStatusList = Value
            End Set
        End Property

        Public Sub New()

        End Sub

#Region "Utility"
        ' Simply copy the instance.
        Public Function Copy() As CEnableFunctionInfo
            Dim objInfo As New CEnableFunctionInfo

            With objInfo
                .DeviceSerialNumber = Me.DeviceSerialNumber
                .FunctionStatusList = Me.FunctionStatusList.Copy
            End With

            Return objInfo
        End Function

        ' Check the equality of the instance.
        Public Function Equals(ByVal objInfo As CEnableFunctionInfo) As Boolean
            With objInfo
                ' The serial number is compared first with an ordinal comparison, so a different
                ' serial returns False before the list is examined; objInfo must not be Nothing.
                If Me.DeviceSerialNumber.Equals(.DeviceSerialNumber) = False Then Return False
                If Me.FunctionStatusList.Equals(.FunctionStatusList) = False Then Return False
            End With

            Return True          ' agree
        End Function

#End Region
    End Class


    ''' <summary>
    ''' Has the same shape as CEnableFunctionInfo, but holds the function state in one
    ''' CFunctionBitStatus object instead of a list and is serialised under its own type name,
    ''' EnableFunctionInfo2.
    ''' </summary>
    <XmlType("EnableFunctionInfo2")> Public Class CEnableFunctionInfo2

        Dim myDeviceSerialNumber As String = ""
        Dim myFunctionBitStatus As New Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus

        Public Property DeviceSerialNumber As String
            Get
                Return Me.myDeviceSerialNumber
            End Get
            Set(ByVal Value As String)
                Me.myDeviceSerialNumber = Value
            End Set
        End Property

        Public Property FunctionBitStatus As Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus
            Get
                Return Me.myFunctionBitStatus
            End Get
            Set(ByVal Value As Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus)
                Me.myFunctionBitStatus = Value
            End Set
        End Property

        Public Sub New()

        End Sub

#Region "Utility"
        ' Simply copy the instance.
        Public Function Copy() As CEnableFunctionInfo2
            Dim objInfo As New CEnableFunctionInfo2

            With objInfo
                .DeviceSerialNumber = Me.DeviceSerialNumber
                ' The state goes through CFunctionBitStatus.Copy rather than assigning the
                ' source's reference.
                .FunctionBitStatus = Me.FunctionBitStatus.Copy
            End With

            Return objInfo
        End Function

        ' Check the equality of the instance.
        Public Function Equals(ByVal objInfo As CEnableFunctionInfo2) As Boolean
            With objInfo
                ' Compares the serial number first, then the bit status; the first mismatch
                ' returns False, and objInfo must not be Nothing.
                If Me.DeviceSerialNumber.Equals(.DeviceSerialNumber) = False Then Return False
                If Me.FunctionBitStatus.Equals(.FunctionBitStatus) = False Then Return False
            End With

            Return True          ' agree
        End Function

#End Region
    End Class
End Namespace
