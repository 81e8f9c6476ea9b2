' Holds function-restriction information in two forms, each paired with a device serial number:
' CEnableFunctionInfo carries a list of per-function statuses, and CEnableFunctionInfo2 carries a
' single bit-status object. Both constructors set the serial to an empty string and create the
' nested object, so Copy and Equals can call into it directly. In each class, Copy clones the
' nested object through its own Copy, and Equals compares the serial first and the nested object
' second, returning False at the first difference.
Imports System.Xml
Imports System.Xml.XPath
Imports System.Xml.Serialization

Namespace AdminInfo

    ''' <summary>
    ''' 機能制限情報:71（STC)用
    ''' </summary>
    <XmlTypeAttribute(TypeName:="EnableFunctionInfo")> _
    Public Class CEnableFunctionInfo

        '1.7.9対応 デバイスシリアル追加
        Private myDeviceSerialNumber As String

        ''' <summary>
        ''' Serialized as an array whose items are unqualified FunctionStatus elements, as set by
        ''' the attributes on FunctionStatusList.
        ''' </summary>
        Private myFunctionStatusList As Device.AdminInfo.EnableFunctionInfo.CFunctionStatusList

        ''' <summary>デバイスシリアルNo</summary>
        Public Property DeviceSerialNumber() As String
            Get
                Return myDeviceSerialNumber
            End Get
            Set(ByVal value As String)
                myDeviceSerialNumber = value
            End Set
        End Property

        ''' <summary>機能制限状態群</summary>
        <XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
        XmlArrayItem(ElementName:="FunctionStatus", _
                     Type:=GetType(Device.AdminInfo.EnableFunctionInfo.CFunctionStatus), _
                     Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property FunctionStatusList() As Device.AdminInfo.EnableFunctionInfo.CFunctionStatusList
            Get
                Return myFunctionStatusList
            End Get
            Set(ByVal value As Device.AdminInfo.EnableFunctionInfo.CFunctionStatusList)
                myFunctionStatusList = value
            End Set
        End Property

        ''' <summary>
        ''' Creating the list here keeps Copy and Equals from meeting Nothing on a new instance.
        ''' </summary>
        Public Sub New()
            myDeviceSerialNumber = ""
            myFunctionStatusList = New Device.AdminInfo.EnableFunctionInfo.CFunctionStatusList
        End Sub

        ''' <summary>
        ''' CEnableFunctionInfoインスタンスの複製を作成する
        ''' </summary>
        ''' <returns>変更内容のコピーオブジェクト</returns>
        Public Function Copy() As CEnableFunctionInfo

            Dim wRetWork As New CEnableFunctionInfo

            With wRetWork
                .DeviceSerialNumber = Me.DeviceSerialNumber
                ' The list clones itself, so the copy can be edited without touching this
                ' instance.
                .FunctionStatusList = Me.FunctionStatusList.Copy
            End With

            Return wRetWork

        End Function

        ''' <summary>
        ''' プロパティの値が等しいか比較する
        ''' </summary>
        ''' <param name="objInfo">比較対象のCEnableFunctionInfoインスタンス</param>
        ''' <returns>比較結果（True:一致、False:不一致）</returns>
        Public Function Equals(ByVal objInfo As CEnableFunctionInfo) As Boolean

            With objInfo

                ' The serial is checked first; if it differs, the list comparison never runs.
                If Me.DeviceSerialNumber.Equals(.DeviceSerialNumber) = False Then Return False

                If Me.FunctionStatusList.Equals(.FunctionStatusList) = False Then
                    Return False
                End If

            End With

            Return True

        End Function


    End Class

    ''' <summary>
    ''' 機能制限情報:71（ManagementTools用)
    ''' </summary>
    <XmlTypeAttribute(TypeName:="EnableFunctionInfo2")> _
    Public Class CEnableFunctionInfo2

        ''' <summary>
        ''' Unlike the first class, this class holds the function state as one bit-status object
        ''' rather than as a list.
        ''' </summary>
        Private myDeviceSerialNumber As String

        Private myFunctionBitStatus As Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus

        ''' <summary>デバイスシリアルNo</summary>
        Public Property DeviceSerialNumber() As String
            Get
                Return myDeviceSerialNumber
            End Get
            Set(ByVal value As String)
                myDeviceSerialNumber = value
            End Set
        End Property

        ''' <summary>機能制限状態群</summary>
        Public Property FunctionBitStatus() As Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus
            Get
                Return myFunctionBitStatus
            End Get
            Set(ByVal value As Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus)
                myFunctionBitStatus = value
            End Set
        End Property

        Public Sub New()
            myDeviceSerialNumber = ""
            ' Created here so Copy and Equals on a new instance find an object rather than
            ' Nothing.
            myFunctionBitStatus = New Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus
        End Sub

        ''' <summary>
        ''' CEnableFunctionInfo2インスタンスの複製を作成する
        ''' </summary>
        ''' <returns>変更内容のコピーオブジェクト</returns>
        Public Function Copy() As CEnableFunctionInfo2

            Dim wRetWork As New CEnableFunctionInfo2

            With wRetWork
                .DeviceSerialNumber = Me.DeviceSerialNumber
                ' Cloned through its own Copy so the two instances do not share it.
                .FunctionBitStatus = Me.FunctionBitStatus.Copy
            End With

            Return wRetWork

        End Function

        ''' <summary>
        ''' プロパティの値が等しいか比較する
        ''' </summary>
        ''' <param name="objInfo">比較対象のCEnableFunctionInfo2インスタンス</param>
        ''' <returns>比較結果（True:一致、False:不一致）</returns>
        Public Function Equals(ByVal objInfo As CEnableFunctionInfo2) As Boolean

            With objInfo

                ' Same order as the first class: the serial first, then the bit status.
                If Me.DeviceSerialNumber.Equals(.DeviceSerialNumber) = False Then Return False

                If Me.FunctionBitStatus.Equals(.FunctionBitStatus) = False Then
                    Return False
                End If

            End With

            ' True only when both the serial and the bit status match.
            Return True

        End Function


    End Class

End Namespace
