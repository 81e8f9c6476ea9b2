' Defines two XML-serialized records that tie a device serial number to the state of its
' functions, one as a list of function status entries and one as a single bit status object. Each
' record creates its nested object up front, copies it through that object's own Copy, and
' compares it through that object's Equals after checking the serial number. Option Strict is on
' here, so any narrowing conversion in this file must be written out explicitly.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization
Imports System.Xml.Schema

Namespace AdminInfo

    '---------------------------------------------------------------
    'クラス名:	CEnableFunctionInfo 
    '---------------------------------------------------------------
    <XmlTypeAttribute( _
    TypeName:="EnableFunctionInfo")> _
    Public Class CEnableFunctionInfo
        ''' <summary>
        ''' Both fields start non-Nothing; Copy and Equals call into FunctionStatusList without a
        ''' Nothing check.
        ''' </summary>
        Private myDeviceSerialNumber As String = ""
        Private myFunctionStatusList As New EnableFunctionInfo.CFunctionStatusList
        '----------------------------------------------------------------------
        'プロパティ設定
        '----------------------------------------------------------------------
        Public Property DeviceSerialNumber() As String
            Get
                Return myDeviceSerialNumber
            End Get
            Set(ByVal value As String)
                myDeviceSerialNumber = value
            End Set
        End Property

        ''' <summary>
        ''' Serializes as a FunctionStatusList element wrapping one FunctionStatus element per
        ''' entry, each read back as a CFunctionStatus; the Unqualified form means those elements
        ''' carry no namespace qualification.
        ''' </summary>
        <XmlArray(Form:=XmlSchemaForm.Unqualified), XmlArrayItem(ElementName:="FunctionStatus", Type:=GetType(EnableFunctionInfo.CFunctionStatus), Form:=XmlSchemaForm.Unqualified)> _
        Public Property FunctionStatusList() As EnableFunctionInfo.CFunctionStatusList
            Get
                Return myFunctionStatusList
            End Get
            Set(ByVal value As EnableFunctionInfo.CFunctionStatusList)
                myFunctionStatusList = value
            End Set
        End Property

        '----------------------------------------------------------------------
        Public Function Copy() As CEnableFunctionInfo
            ' The status list is duplicated through its own Copy rather than assigned.
            Dim rtn As New CEnableFunctionInfo

            With rtn
                .DeviceSerialNumber = DeviceSerialNumber
                .FunctionStatusList = FunctionStatusList.Copy()
            End With

            Return rtn

        End Function

        Public Function Equals(ByVal objInfo As CEnableFunctionInfo) As Boolean
            ' objInfo must not be Nothing; a different serial number returns False before the
            ' status lists are compared.
            With objInfo
                'DeviceSerialNumber
                If DeviceSerialNumber.Equals(.DeviceSerialNumber) = False Then
                    Return False
                End If
                'FunctionStatusList
                If FunctionStatusList.Equals(.FunctionStatusList) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

    '---------------------------------------------------------------
    'クラス名:	CEnableFunctionInfo2
    '---------------------------------------------------------------
    <XmlTypeAttribute( _
    TypeName:="EnableFunctionInfo2")> _
    Public Class CEnableFunctionInfo2
        Private myDeviceSerialNumber As String = ""
        ''' <summary>
        ''' Starts as a new instance so Copy and Equals on a fresh record can call into it.
        ''' </summary>
        Private myFunctionBitStatus As New EnableFunctionInfo.CFunctionBitStatus
        '----------------------------------------------------------------------
        'プロパティ設定
        '----------------------------------------------------------------------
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
            Set(ByVal value As EnableFunctionInfo.CFunctionBitStatus)
                myFunctionBitStatus = value
            End Set
        End Property

        '----------------------------------------------------------------------
        Public Function Copy() As CEnableFunctionInfo2
            Dim rtn As New CEnableFunctionInfo2

            With rtn
                .DeviceSerialNumber = DeviceSerialNumber
                .FunctionBitStatus = FunctionBitStatus.Copy()
            End With

            Return rtn

        End Function

        Public Function Equals(ByVal objInfo As CEnableFunctionInfo2) As Boolean
            ' objInfo must not be Nothing; the serial number is compared ordinally first, then the
            ' bit status through its own Equals.
            With objInfo
                'DeviceSerialNumber
                If DeviceSerialNumber.Equals(.DeviceSerialNumber) = False Then
                    Return False
                End If
                'FunctionBitStatus
                If FunctionBitStatus.Equals(.FunctionBitStatus) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

End Namespace
