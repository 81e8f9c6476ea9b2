' Describes which functions are enabled on a device, keyed by a serial number, in two forms:
' CEnableFunctionInfo holds a list of function status entries and CEnableFunctionInfo2 holds one
' bit-status object. The XML serializer writes them as types EnableFunctionInfo and
' EnableFunctionInfo2. Both classes follow one pattern: the constructor sets an empty serial
' number and a new inner object, Copy clones the serial number and calls the inner object's Copy,
' and Equals compares the serial number and then the inner object.
Namespace AdminInfo

    ''' <summary>
    ''' 有効機能情報
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="EnableFunctionInfo")> _
    Public Class CEnableFunctionInfo
        ''' <summary>
        ''' Starts as an empty string, so Equals can call String.Equals on it without a Nothing
        ''' check.
        ''' </summary>
        Private myDeviceSerialNumber As String
        ''' <summary>
        ''' Serialized as an unqualified array whose items are written as FunctionStatus elements of
        ''' type CFunctionStatus.
        ''' </summary>
        Private myFunctionStatusList As Device.AdminInfo.EnableFunctionInfo.CFunctionStatusList

        Public Property DeviceSerialNumber() As String
            Get
                Return myDeviceSerialNumber
            End Get
            Set(ByVal value As String)
                myDeviceSerialNumber = value
            End Set
        End Property

        ''' <summary>
        '''  機能情報リスト
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlArrayItem(ElementName:="FunctionStatus", Type:=GetType(Device.AdminInfo.EnableFunctionInfo.CFunctionStatus), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property FunctionStatusList() As Device.AdminInfo.EnableFunctionInfo.CFunctionStatusList
            Get
                Return myFunctionStatusList
            End Get
            Set(ByVal value As Device.AdminInfo.EnableFunctionInfo.CFunctionStatusList)
                myFunctionStatusList = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Setting both members here lets Copy and Equals dereference them immediately; a
            ' setter that later stores Nothing removes that guarantee.
            myDeviceSerialNumber = ""
            myFunctionStatusList = New Device.AdminInfo.EnableFunctionInfo.CFunctionStatusList()
        End Sub

        ''' <summary>
        '''  クラス内容 コピー機能
        ''' </summary>
        ''' <returns>コピー内容 クラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As Device.AdminInfo.CEnableFunctionInfo
            Dim sTemp As New Device.AdminInfo.CEnableFunctionInfo
            With sTemp
                .DeviceSerialNumber = Me.DeviceSerialNumber
                ' The list is cloned through its own Copy, so the two instances do not share one
                ' list object.
                .FunctionStatusList = Me.FunctionStatusList.Copy

            End With
            Return sTemp

        End Function

        ''' <summary>
        ''' クラス比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As Device.AdminInfo.CEnableFunctionInfo) As Boolean
            ' A Nothing argument raises NullReferenceException; the serial number is compared
            ' first with ordinal, case-sensitive String.Equals, and a mismatch returns before the
            ' list is compared.
            With objInfo
                If Me.DeviceSerialNumber.Equals(.DeviceSerialNumber) = False Then
                    Return False
                End If
                ' The list's own Equals decides how entries are matched.
                If Me.FunctionStatusList.Equals(.FunctionStatusList) = False Then
                    Return False
                End If
            End With

            Return True
        End Function


    End Class

    ''' <summary>
    ''' 有効機能情報
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="EnableFunctionInfo2")> _
    Public Class CEnableFunctionInfo2
        ''' <summary>
        ''' Same serial-number rules as in CEnableFunctionInfo.
        ''' </summary>
        Private myDeviceSerialNumber As String
        ''' <summary>
        ''' Holds a single bit-status object in place of a list; no XML array attributes apply to
        ''' it.
        ''' </summary>
        Private myFunctionBitStatus As Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus

        Public Property DeviceSerialNumber() As String
            Get
                Return myDeviceSerialNumber
            End Get
            Set(ByVal value As String)
                myDeviceSerialNumber = value
            End Set
        End Property

        ''' <summary>
        '''  機能情報リスト
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FunctionBitStatus() As Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus
            Get
                Return myFunctionBitStatus
            End Get
            Set(ByVal value As Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus)
                myFunctionBitStatus = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            myDeviceSerialNumber = ""
            ' Created here so that Copy and Equals can call into it straight away.
            myFunctionBitStatus = New Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus
        End Sub

        ''' <summary>
        '''  クラス内容 コピー機能
        ''' </summary>
        ''' <returns>コピー内容 クラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As Device.AdminInfo.CEnableFunctionInfo2
            Dim sTemp As New Device.AdminInfo.CEnableFunctionInfo2
            With sTemp
                .DeviceSerialNumber = Me.DeviceSerialNumber
                ' Cloned through its own Copy rather than shared by reference.
                .FunctionBitStatus = Me.FunctionBitStatus.Copy
            End With
            Return sTemp
        End Function

        ''' <summary>
        ''' クラス比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As Device.AdminInfo.CEnableFunctionInfo2) As Boolean
            ' Serial number first, then bit status; a Nothing argument raises
            ' NullReferenceException.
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
