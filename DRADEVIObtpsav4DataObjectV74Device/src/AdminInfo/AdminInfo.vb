' Pairs a device serial number with a list of function statuses and maps the pair to the XML type
' name EnableFunctionInfo. Copy and Equals treat these two fields as the object's whole value.
Imports System.Collections
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminInfo.Comsumable

Namespace AdminInfo
    <System.Xml.Serialization.XmlTypeAttribute( _
     TypeName:="EnableFunctionInfo" _
    )> _
    Public Class CEnableFunctionInfo
#Region "Property's"

        ''' <summary>
        ''' Starts as an empty string rather than Nothing, so Equals can call
        ''' Me.DeviceSerialNumber.Equals on a fresh instance without a null check.
        ''' </summary>
        Private myDeviceSerialNumber As String = ""

        ' Device Serial Number
        Public Property DeviceSerialNumber() As String
            Get
                Return myDeviceSerialNumber
            End Get
            Set(ByVal value As String)
                myDeviceSerialNumber = value
            End Set
        End Property

        Private myFunctionStatusList As New EnableFunctionInfo.CFunctionStatusList

        ''' <summary>
        ''' The list is written as a wrapper element holding one unqualified FunctionStatus child
        ''' element per item.
        ''' </summary>
        <Xml.Serialization.XmlArrayItemAttribute( _
          ElementName:="FunctionStatus", _
          Type:=GetType(AdminInfo.EnableFunctionInfo.CFunctionStatus), _
          Form:=Xml.Schema.XmlSchemaForm.Unqualified), _
          Xml.Serialization.XmlArrayAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property FunctionStatusList() As EnableFunctionInfo.CFunctionStatusList
            Get
                Return myFunctionStatusList
            End Get
            Set(ByVal value As EnableFunctionInfo.CFunctionStatusList)
                myFunctionStatusList = value
            End Set
        End Property

#End Region

#Region "Function"
        Public Sub New()

        End Sub

        Public Function Copy() As CEnableFunctionInfo
            Dim objInfo As New CEnableFunctionInfo
            With objInfo
                .DeviceSerialNumber = Me.DeviceSerialNumber
                ' Sharing the string is harmless because strings are immutable, while the list
                ' goes through its own Copy.
                .FunctionStatusList = Me.FunctionStatusList.Copy
            End With

            Return objInfo

        End Function

        Public Overloads Function Equals(ByVal objInfo As CEnableFunctionInfo) As Boolean
            With objInfo
                ' String.Equals compares ordinally and case-sensitively, and a Nothing serial on
                ' objInfo gives False. objInfo itself must not be Nothing.
                If Not (Me.DeviceSerialNumber.Equals(.DeviceSerialNumber)) Then
                    Return False
                End If

                If Not (Me.FunctionStatusList.Equals(.FunctionStatusList)) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region

    End Class
End Namespace

