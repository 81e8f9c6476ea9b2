' Pairs a device serial number with a list of function statuses for XML serialization, and
' provides copy and value comparison. The list is written as an array whose items are
' FunctionStatus elements, both unqualified, so they are not namespace-qualified in the output.
Imports System.Xml.Schema
Imports System.Xml.Serialization

Namespace AdminInfo
    ''' <summary>有効機能情報</summary>
    ''' <remarks></remarks>
    <XmlType("EnableFunctionInfo")> Public Class CEnableFunctionInfo
        Private myDeviceSerialNumber As String
        ''' <summary>
        ''' The Type given in this property's attribute tells the serializer which class to create
        ''' for each FunctionStatus element it reads back into the list.
        ''' </summary>
        Private myFunctionStatusList As EnableFunctionInfo.CFunctionStatusList

#Region "プロパティ"
        ''' <summary>機器シリアル番号</summary>
        ''' <remarks></remarks>
        Public Property DeviceSerialNumber() As String
            Get
                Return myDeviceSerialNumber
            End Get
            Set(ByVal Value As String)
                myDeviceSerialNumber = Value
            End Set
        End Property

        ''' <summary>機能ステータスリスト</summary>
        ''' <remarks></remarks>
        <XmlArrayItem(ElementName:="FunctionStatus", Type:=GetType(EnableFunctionInfo.CFunctionStatus), Form:=XmlSchemaForm.Unqualified), _
         XmlArray(Form:=XmlSchemaForm.Unqualified)> _
        Public Property FunctionStatusList() As EnableFunctionInfo.CFunctionStatusList
            Get
                Return myFunctionStatusList
            End Get
            Set(ByVal Value As EnableFunctionInfo.CFunctionStatusList)
                myFunctionStatusList = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' The serial number starts as an empty string rather than Nothing. Equals relies on
            ' this, because it calls Equals on the string directly.
            myDeviceSerialNumber = ""
            myFunctionStatusList = New EnableFunctionInfo.CFunctionStatusList
        End Sub
#End Region

#Region "基本メソッド"
        ''' <summary>コピーを作成する</summary>
        ''' <remarks></remarks>
        Public Function Copy() As CEnableFunctionInfo
            Dim obj As New CEnableFunctionInfo

            With obj
                .DeviceSerialNumber = Me.DeviceSerialNumber
                ' The list is duplicated through its own Copy, while the serial number string is
                ' assigned as is, since .NET strings cannot be changed in place.
                .FunctionStatusList = Me.FunctionStatusList.Copy()
            End With

            Return obj
        End Function

        ''' <summary>値比較</summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True：値一致　False：値不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CEnableFunctionInfo) As Boolean
            With objInfo
                ' The serial number is matched exactly and case-sensitively; the list is compared
                ' through its own Equals only if the serial number matches. The argument must not
                ' be Nothing.
                If Me.DeviceSerialNumber.Equals(.DeviceSerialNumber) = False Then
                    Return False
                End If
                If Me.FunctionStatusList.Equals(.FunctionStatusList) = False Then
                    Return False
                End If

                Return True
            End With
        End Function
#End Region
    End Class
End Namespace
