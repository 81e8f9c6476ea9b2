' Pairs a device serial number string with a CFunctionStatusList under the XML type name
' EnableFunctionInfo. The constructor sets both to non-null values. Copy and Equals handle the
' serial number first and then the list.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminInfo.EnableFunctionInfo


Namespace AdminInfo
    <XmlType(TypeName:="EnableFunctionInfo")>
    Public Class CEnableFunctionInfo

#Region "variables"

        Private myDeviceSerialNumber As String

        Private myFunctionStatusList As CFunctionStatusList

#End Region

#Region " Properties "

        Public Property DeviceSerialNumber() As String
            Get
                Return myDeviceSerialNumber
            End Get
            Set(Value As String)
                myDeviceSerialNumber = Value
            End Set
        End Property
        ''' <summary>
        ''' Serialized as a wrapper element holding one FunctionStatus child per entry. Both use the
        ''' unqualified form, so their elements are written without a namespace prefix.
        ''' </summary>
        <Xml.Serialization.XmlArrayItem(ElementName:="FunctionStatus", Type:=GetType(CFunctionStatus), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        <Xml.Serialization.XmlArray(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property FunctionStatusList() As CFunctionStatusList
            Get
                Return myFunctionStatusList
            End Get
            Set(Value As CFunctionStatusList)
                myFunctionStatusList = Value
            End Set
        End Property

#End Region

#Region "public function"

        Public Sub New()
            MyBase.New()
            ' Empty rather than Nothing, so Equals can call String.Equals on it directly.
            myDeviceSerialNumber = ""
            myFunctionStatusList = New CFunctionStatusList()
        End Sub

        Public Function Copy() As CEnableFunctionInfo
            Dim objInfo As New CEnableFunctionInfo()
            With objInfo
                .DeviceSerialNumber = Me.DeviceSerialNumber

                ' The list comes from its own Copy rather than being shared by reference.
                .FunctionStatusList = Me.FunctionStatusList.Copy()
            End With

            Return (objInfo)

        End Function

        ''' <summary>
        ''' Compares the serial number case-sensitively, then the list. A Nothing objInfo throws
        ''' rather than returning False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CEnableFunctionInfo _
                                         ) As Boolean

            With objInfo
                If (Me.DeviceSerialNumber.Equals(.DeviceSerialNumber) = False) Then
                    Return False
                End If


                If (Me.FunctionStatusList.Equals(.FunctionStatusList) = False) Then
                    Return False
                End If

            End With

            Return True
        End Function


#End Region

    End Class
    
End Namespace
