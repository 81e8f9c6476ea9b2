' Two data objects that pair a serial number string with a nested function state:
' CEnableFunctionInfo holds a list of function status records, and CEnableFunctionInfo2 holds a
' single bit-status object. Copy copies the serial number and calls the nested object's Copy.
' Equals compares the serial number as exact text, then delegates to the nested object's Equals.
' The XmlType attributes set the XML type names to EnableFunctionInfo and EnableFunctionInfo2
' whatever the class names are.
Namespace AdminInfo
    <Xml.Serialization.XmlType(TypeName:="EnableFunctionInfo")> Public Class CEnableFunctionInfo
        Private myDeviceSerialNumber As String = ""
        ''' <summary>
        ''' 機器のシリアル番号を取得/設定
        ''' </summary>
        ''' <returns>機器のシリアル番号</returns>
        Public Property DeviceSerialNumber() As String
            Set(ByVal Value As String)
                myDeviceSerialNumber = Value
            End Set
            Get
                Return myDeviceSerialNumber
            End Get
        End Property
        ''' <summary>
        ''' Starts as an empty list rather than Nothing, so Copy and Equals can call it on a fresh
        ''' object. When serialized, the list becomes a wrapper element with one FunctionStatus
        ''' child of type CFunctionStatus per item, and the Unqualified form writes these elements
        ''' without namespace qualification.
        ''' </summary>
        Private myFunctionStatusList As New EnableFunctionInfo.CFunctionStatusList
        ''' <summary>
        ''' 機能有効/無効リストを取得/設定
        ''' </summary>
        <Xml.Serialization.XmlArray(Form:=Xml.Schema.XmlSchemaForm.Unqualified), Xml.Serialization.XmlArrayItem("FunctionStatus", GetType(EnableFunctionInfo.CFunctionStatus), Form:=Xml.Schema.XmlSchemaForm.Unqualified)> Public Property FunctionStatusList() As EnableFunctionInfo.CFunctionStatusList
            Set(ByVal Value As EnableFunctionInfo.CFunctionStatusList)
                ' Stores the given list itself, so it is shared with the caller unless Copy is
                ' used.
                myFunctionStatusList = Value
            End Set
            Get
                Return myFunctionStatusList
            End Get
        End Property
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' データオブジェクトのコピーを作成します。
        ''' </summary>
        ''' <returns>データオブジェクトのコピー</returns>
        Public Function Copy() As CEnableFunctionInfo
            Dim objCopy As New CEnableFunctionInfo
            With objCopy
                .DeviceSerialNumber = DeviceSerialNumber
                .FunctionStatusList = FunctionStatusList.Copy
            End With
            Return objCopy
        End Function
        ''' <summary>
        ''' 指定されたオブジェクトの内容と比較します。
        ''' </summary>
        ''' <returns>内容が等しい場合 True それ以外の場合 False</returns>
        Public Overloads Function Equals(ByVal objInfo As CEnableFunctionInfo) As Boolean
            With objInfo
                ' Serial numbers are compared ordinally and case-sensitively; the first difference
                ' returns False, and a Nothing argument throws NullReferenceException.
                If (DeviceSerialNumber.Equals(.DeviceSerialNumber) = False) Then
                    Return False
                End If
                If (FunctionStatusList.Equals(.FunctionStatusList) = False) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
    <Xml.Serialization.XmlType(TypeName:="EnableFunctionInfo2")> Public Class CEnableFunctionInfo2

        Private myDeviceSerialNumber As String = ""
        ''' <summary>
        ''' 機器のシリアル番号を取得/設定
        ''' </summary>
        ''' <returns>機器のシリアル番号</returns>
        Public Property DeviceSerialNumber() As String
            Set(ByVal Value As String)
                myDeviceSerialNumber = Value
            End Set
            Get
                Return myDeviceSerialNumber
            End Get
        End Property
        ''' <summary>
        ''' Starts as a new object rather than Nothing, because Copy and Equals call its members
        ''' without checks.
        ''' </summary>
        Private myFunctionBitStatus As New EnableFunctionInfo.CFunctionBitStatus
        ''' <summary>
        ''' 機能有効/無効リストを取得/設定
        ''' </summary>
        Public Property FunctionBitStatus() As EnableFunctionInfo.CFunctionBitStatus
            Set(ByVal Value As EnableFunctionInfo.CFunctionBitStatus)
                myFunctionBitStatus = Value
            End Set
            Get
                Return myFunctionBitStatus
            End Get
        End Property
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' データオブジェクトのコピーを作成します。
        ''' </summary>
        ''' <returns>データオブジェクトのコピー</returns>
        Public Function Copy() As CEnableFunctionInfo2
            Dim objCopy As New CEnableFunctionInfo2
            With objCopy
                .DeviceSerialNumber = DeviceSerialNumber
                ' The bit-status object is replaced by its own Copy, so the two instances do not
                ' share it.
                .FunctionBitStatus = FunctionBitStatus.Copy
            End With
            Return objCopy
        End Function
        ''' <summary>
        ''' 指定されたオブジェクトの内容と比較します。
        ''' </summary>
        ''' <returns>内容が等しい場合 True それ以外の場合 False</returns>
        Public Overloads Function Equals(ByVal objInfo As CEnableFunctionInfo2) As Boolean
            With objInfo
                If (DeviceSerialNumber.Equals(.DeviceSerialNumber) = False) Then
                    Return False
                End If
                ' Compared with CFunctionBitStatus's Equals; the serial number is checked first,
                ' so a serial mismatch returns False before this runs.
                If (FunctionBitStatus.Equals(.FunctionBitStatus) = False) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
