' Two XML-serializable views of which device functions are enabled, both keyed by a device serial
' number. CEnableFunctionInfo holds a list of per-function status entries, while
' CEnableFunctionInfo2 holds a single bit-status object. In each class, Copy clones the nested
' object through its own Copy. Equals compares the serial number by exact, case-sensitive string
' comparison and then hands off to the nested object's Equals.
Option Explicit On 

Imports System.Xml.Serialization
Imports System.Xml.Schema

Namespace AdminInfo

    <XmlType(TypeName:="EnableFunctionInfo")> _
    Public Class CEnableFunctionInfo

#Region "Xml Field"

        ''' <summary>
        ''' Starts empty rather than Nothing so that Equals can call DeviceSerialNumber.Equals on a
        ''' fresh instance; assigning Nothing would make that call throw.
        ''' </summary>
        Private myDeviceSerialNumber As String = ""
        Private myFunctionStatusList As New EnableFunctionInfo.CFunctionStatusList

#End Region

#Region "Xml Property"

        Public Property DeviceSerialNumber() As String
            Set(ByVal Value As String)
                myDeviceSerialNumber = Value
            End Set
            Get
                Return myDeviceSerialNumber
            End Get
        End Property

        ''' <summary>
        ''' Serializes as a FunctionStatusList element whose children are named FunctionStatus and
        ''' typed CFunctionStatus. Both element names are written unqualified, without a namespace.
        ''' </summary>
        <XmlArray(Form:=XmlSchemaForm.Unqualified)> _
        <XmlArrayItem(ElementName:="FunctionStatus", Type:=GetType(EnableFunctionInfo.CFunctionStatus), Form:=XmlSchemaForm.Unqualified)> _
        Public Property FunctionStatusList() As EnableFunctionInfo.CFunctionStatusList
            Set(ByVal Value As EnableFunctionInfo.CFunctionStatusList)
                myFunctionStatusList = Value
            End Set
            Get
                Return myFunctionStatusList
            End Get
        End Property

#End Region

        Public Function Copy() As CEnableFunctionInfo

            Dim info As New CEnableFunctionInfo
            With info
                .DeviceSerialNumber = Me.DeviceSerialNumber
                .FunctionStatusList = Me.FunctionStatusList.Copy
            End With
            Return info

        End Function

        ''' <summary>
        ''' Serial numbers compare ordinally, so "ab12" and "AB12" differ. objInfo must not be
        ''' Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CEnableFunctionInfo) As Boolean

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

    End Class

    ''' <summary>
    ''' Same shape as CEnableFunctionInfo, but carries the enabled functions as one bit-status
    ''' object. The XML type name EnableFunctionInfo2 keeps the two schema types distinct.
    ''' </summary>
    <XmlType(TypeName:="EnableFunctionInfo2")> _
    Public Class CEnableFunctionInfo2

#Region "Xml Field"

        Private myDeviceSerialNumber As String = ""
        Private myFunctionBitStatus As New EnableFunctionInfo.CFunctionBitStatus

#End Region

#Region "Xml Property"

        Public Property DeviceSerialNumber() As String
            Set(ByVal Value As String)
                myDeviceSerialNumber = Value
            End Set
            Get
                Return myDeviceSerialNumber
            End Get
        End Property

        Public Property FunctionBitStatus() As EnableFunctionInfo.CFunctionBitStatus
            Set(ByVal Value As EnableFunctionInfo.CFunctionBitStatus)
                myFunctionBitStatus = Value
            End Set
            Get
                Return myFunctionBitStatus
            End Get
        End Property

#End Region

        Public Function Copy() As CEnableFunctionInfo2

            Dim info As New CEnableFunctionInfo2
            With info
                .DeviceSerialNumber = Me.DeviceSerialNumber
                .FunctionBitStatus = Me.FunctionBitStatus.Copy
            End With
            Return info

        End Function

        ''' <summary>
        ''' Checks the serial number before the bit status, so a serial mismatch returns False
        ''' without touching FunctionBitStatus. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CEnableFunctionInfo2) As Boolean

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

    End Class

End Namespace
