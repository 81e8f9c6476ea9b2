' Pairs a device serial number with a list of function statuses, and is serialized to XML as the
' EnableFunctionInfo type. The list is written as an unqualified array whose items are
' FunctionStatus elements of type CFunctionStatus. Copy copies the serial string and deep-copies
' the list through the list's own Copy. Equals compares the serial number first and then the list.
Imports System.Xml.Serialization
Namespace AdminInfo

    ''' <summary>
    ''' オプション情報1
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="EnableFunctionInfo")> _
    Public Class CEnableFunctionInfo
        ''' <summary>
        ''' The serial number starts empty rather than Nothing. Equals depends on this, because it
        ''' calls String.Equals on it.
        ''' </summary>
        Private myDeviceSerialNumber As String = ""
        ''' <summary>
        ''' Created when the object is built, so FunctionStatusList is never Nothing on a new
        ''' instance.
        ''' </summary>
        Private myFunctionStatusList As EnableFunctionInfo.CFunctionStatusList = New EnableFunctionInfo.CFunctionStatusList()

        ''' <summary>
        ''' デバイスシリアルナンバー
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DeviceSerialNumber() As String
            Set(ByVal value As String)
                myDeviceSerialNumber = value
            End Set
            Get
                Return myDeviceSerialNumber
            End Get
        End Property

        ''' <summary>
        ''' Optionin情報リスト
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlArrayItem(ElementName:="FunctionStatus", Form:=Schema.XmlSchemaForm.Unqualified, Type:=GetType(EnableFunctionInfo.CFunctionStatus)), _
            XmlArray(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Property FunctionStatusList() As EnableFunctionInfo.CFunctionStatusList
            Set(ByVal value As EnableFunctionInfo.CFunctionStatusList)
                ' When deserializing, XmlSerializer fills this list from FunctionStatus child
                ' elements, reads each as CFunctionStatus, and does not require them to be
                ' namespace-qualified.
                myFunctionStatusList = value
            End Set
            Get
                Return myFunctionStatusList
            End Get
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' コピーを作成する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CEnableFunctionInfo
            Dim wTarget As CEnableFunctionInfo = New CEnableFunctionInfo()

            With wTarget
                .DeviceSerialNumber = Me.DeviceSerialNumber
                ' The list's own Copy supplies a new list, so the copy's statuses can change
                ' without affecting this object.
                .FunctionStatusList = Me.FunctionStatusList.Copy()
            End With

            Return wTarget
        End Function
        ''' <summary>
        ''' 等しいかチェック
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CEnableFunctionInfo) As Boolean
            ' objInfo must not be Nothing. The serial number is compared ordinally, and only if it
            ' matches are the lists compared through the list's own Equals.
            Dim wOtherPart As CEnableFunctionInfo = objInfo

            If Not (Me.DeviceSerialNumber.Equals(wOtherPart.DeviceSerialNumber)) Then
                Return (False)
            End If
            If Not (Me.FunctionStatusList.Equals(wOtherPart.FunctionStatusList)) Then
                Return (False)
            End If

            wOtherPart = Nothing

            Return (True)
        End Function
    End Class

End Namespace
