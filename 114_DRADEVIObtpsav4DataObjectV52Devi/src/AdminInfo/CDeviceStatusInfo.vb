' Holds a device status snapshot as five child status objects, plus two records that pair a device
' serial number with function status data, all laid out for XmlSerializer. The three classes
' follow one pattern. Fields start with a fresh child object or an empty string, so after
' construction no member is Nothing. Copy builds a new instance and fills it from each child's own
' Copy. The typed Equals compares members in a fixed order and stops at the first mismatch. The
' two function-info records take their XML type names from their XmlType attributes, not from
' their class names.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminInfo.Status
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminInfo.EnableFunctionInfo


Namespace AdminInfo

    ''' <summary>
    ''' 機器ステータス情報
    ''' </summary>
    <XmlType( _
          Namespace:="DataObjectV52.Device.AdminInfo" _
          )> _
        Public Class CDeviceStatusInfo

#Region "Properties"
        ''' <summary>
        ''' Each status field is created when the instance is created, so Copy and Equals can call
        ''' into it without a null check; assigning Nothing through a setter removes that guarantee
        ''' and makes both methods throw.
        ''' </summary>
        Private myPrinterStatus As CPrinterStatus = New CPrinterStatus()
        ''' <summary>
        ''' プリンターステータス
        ''' </summary>
        Public Property PrinterStatus() As CPrinterStatus
            Get
                Return myPrinterStatus
            End Get
            Set(ByVal Value As CPrinterStatus)
                myPrinterStatus = Value
            End Set
        End Property

        Private myScannerStatus As CScannerStatus = New CScannerStatus()
        ''' <summary>
        ''' スキャナーステーtス
        ''' </summary>
        Public Property ScannerStatus() As CScannerStatus
            Get
                Return myScannerStatus
            End Get
            Set(ByVal Value As CScannerStatus)
                myScannerStatus = Value
            End Set
        End Property

        Private mySystemStatus As CSystemStatus = New CSystemStatus()
        ''' <summary>
        ''' システムステータス
        ''' </summary>
        Public Property SystemStatus() As CSystemStatus
            Get
                Return mySystemStatus
            End Get
            Set(ByVal Value As CSystemStatus)
                mySystemStatus = Value
            End Set
        End Property

        Private myPowerStatus As CPowerStatus = New CPowerStatus()
        ''' <summary>
        ''' パワーステータス
        ''' </summary>
        Public Property PowerStatus() As CPowerStatus
            Get
                Return myPowerStatus
            End Get
            Set(ByVal Value As CPowerStatus)
                myPowerStatus = Value
            End Set
        End Property

        Private myTemporaryRescue As CTemporaryRescue = New CTemporaryRescue()
        ''' <summary>
        ''' センサーステータス
        ''' </summary>
        Public Property TemporaryRescue() As CTemporaryRescue
            Get
                Return myTemporaryRescue
            End Get
            Set(ByVal Value As CTemporaryRescue)
                myTemporaryRescue = Value
            End Set
        End Property
#End Region

#Region "Method"

        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As CDeviceStatusInfo
            ' Each default child made by the constructor is overwritten by the matching child's
            ' Copy result, so what the copy shares with this instance depends only on those child
            ' Copy methods.
            Dim objCopy As CDeviceStatusInfo
            objCopy = New CDeviceStatusInfo()
            With objCopy
                .PrinterStatus = Me.PrinterStatus.Copy()
                .ScannerStatus = Me.ScannerStatus.Copy()
                .SystemStatus = Me.SystemStatus.Copy()
                .PowerStatus = Me.PowerStatus.Copy()
                .TemporaryRescue = Me.TemporaryRescue.Copy()
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' 等価判定
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceStatusInfo) As Boolean
            ' Compares the children in the order printer, scanner, system, power, TemporaryRescue
            ' and returns False at the first child whose own Equals fails; objInfo must not be
            ' Nothing, because its members are read through With. Overloads adds this typed
            ' version next to Object.Equals rather than replacing it, so calls typed as Object and
            ' hashing keep the inherited reference behaviour.
            With objInfo
                If (Me.PrinterStatus.Equals(.PrinterStatus) = False) Then
                    Return False
                End If
                If (Me.ScannerStatus.Equals(.ScannerStatus) = False) Then
                    Return False
                End If
                If (Me.SystemStatus.Equals(.SystemStatus) = False) Then
                    Return False
                End If
                If (Me.PowerStatus.Equals(.PowerStatus) = False) Then
                    Return False
                End If
                If (Me.TemporaryRescue.Equals(.TemporaryRescue) = False) Then
                    Return False
                End If
            End With
            ' Reached only when all five child comparisons succeeded.
            Return True
        End Function
#End Region

    End Class

    ''' <summary>
    ''' 機能リスク情報(DataObjectV20用)
    ''' </summary>
    <XmlType(TypeName:="EnableFunctionInfo")> _
    Public Class CEnableFunctionInfo

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Starts as an empty string so Equals can call String.Equals on it; the comparison is
        ''' ordinal and case-sensitive, so ab and AB count as different serials.
        ''' </summary>
        Private myDeviceSerialNumber As String = ""
        ''' <summary>
        ''' 機器シリアルナンバー
        ''' </summary>
        Public Property DeviceSerialNumber() As String
            Get
                Return myDeviceSerialNumber
            End Get
            Set(ByVal Value As String)
                myDeviceSerialNumber = Value
            End Set
        End Property

        ''' <summary>
        ''' The XmlArray and XmlArrayItem attributes serialize the list as a wrapper element whose
        ''' entries are each named FunctionStatus and typed CFunctionStatus, with unqualified
        ''' element names at both levels.
        ''' </summary>
        Private myFunctionStatusList As New CFunctionStatusList()
        ''' <summary>
        ''' 機能ステータスリスト
        ''' </summary>
        <XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
         XmlArrayItem(Type:=GetType(CFunctionStatus), _
         ElementName:="FunctionStatus", _
                 Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property FunctionStatusList() As CFunctionStatusList
            Get
                Return myFunctionStatusList
            End Get
            Set(ByVal Value As CFunctionStatusList)
                myFunctionStatusList = Value
            End Set
        End Property

        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As CEnableFunctionInfo
            Dim objCopy As CEnableFunctionInfo
            objCopy = New CEnableFunctionInfo
            With objCopy
                ' The serial string is assigned directly because strings cannot change in place,
                ' while the list is duplicated through its own Copy.
                .DeviceSerialNumber = DeviceSerialNumber
                .FunctionStatusList = FunctionStatusList.Copy
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' 等価判定
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CEnableFunctionInfo) As Boolean
            With objInfo
                ' The serial number is checked before the list, so a serial mismatch returns False
                ' without comparing function statuses; objInfo must not be Nothing.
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

    ''' <summary>
    ''' 機能リスク情報に FunctionBitStatus を追加(DataObjectV20.1用)
    ''' </summary>
    <XmlType(TypeName:="EnableFunctionInfo2")> _
    Public Class CEnableFunctionInfo2
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub

        Private myDeviceSerialNumber As String = ""

        ''' <summary>
        ''' 機器シリアルナンバー
        ''' </summary>
        Public Property DeviceSerialNumber() As String
            Get
                Return myDeviceSerialNumber
            End Get
            Set(ByVal Value As String)
                myDeviceSerialNumber = Value
            End Set
        End Property

        ''' <summary>
        ''' Unlike CEnableFunctionInfo, this record holds its function data as one
        ''' CFunctionBitStatus object rather than a list, and it serializes under the type name
        ''' EnableFunctionInfo2.
        ''' </summary>
        Private myFunctionBitStatus As New CFunctionBitStatus()

        ''' <summary>
        ''' ファンクションビットステータス
        ''' (機能ステータスリスト)
        ''' </summary>
        Public Property FunctionBitStatus() As CFunctionBitStatus
            Get
                Return myFunctionBitStatus
            End Get
            Set(ByVal Value As CFunctionBitStatus)
                myFunctionBitStatus = Value
            End Set
        End Property

        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As CEnableFunctionInfo2
            Dim objCopy As New CEnableFunctionInfo2
            With objCopy
                .DeviceSerialNumber = DeviceSerialNumber
                ' The bit status object is duplicated through its own Copy, and the serial string
                ' is assigned as is.
                .FunctionBitStatus = FunctionBitStatus.Copy()
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' 等価判定
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CEnableFunctionInfo2) As Boolean
            With objInfo
                ' Same order as in CEnableFunctionInfo.Equals: the serial number first, then the
                ' bit status object's own Equals; objInfo must not be Nothing.
                If DeviceSerialNumber.Equals(.DeviceSerialNumber) = False Then
                    Return False
                End If
                If FunctionBitStatus.Equals(.FunctionBitStatus) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
