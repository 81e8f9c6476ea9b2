' Defines three data holders for device state, each serialized by XmlSerializer. The first is the
' device status, made of printer, scanner, system, power and temporary-rescue parts. The other two
' are per-function setting-check results for one device serial number, held either as a list of
' function statuses or as a bit status. Each class follows the same pattern: the constructor
' creates every member, Copy builds a new instance filled from the members' own Copy, and Equals
' compares member by member, stopping at the first difference. Copy and Equals therefore expect no
' member, and no argument to Equals, to be Nothing.
Imports System.Xml.Serialization

Namespace AdminInfo

#Region "DeviceStatusInfo"

    ''' <summary>
    ''' デバイスエラー状態を定義します
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device.AdminInfo")> _
    Public Class CDeviceStatusInfo
#Region "Properties"

        ''' <summary>
        ''' Filled in New, so a freshly built status object can be copied and compared at once.
        ''' Assigning Nothing through a setter makes Copy and Equals throw.
        ''' </summary>
        Private myPrinterStatus As Status.CPrinterStatus
        Private myScannerStatus As Status.CScannerStatus
        Private mySystemStatus As Status.CSystemStatus
        Private myPowerStatus As Status.CPowerStatus
        Private myTemporaryRescue As Status.CTemporaryRescue

        ''' <summary>プリンタ状態を取得または設定します</summary>
        Public Property PrinterStatus() As Status.CPrinterStatus
            Get
                Return myPrinterStatus
            End Get
            Set(ByVal Value As Status.CPrinterStatus)
                myPrinterStatus = Value
            End Set
        End Property

        ''' <summary>スキャナの状態を取得または設定します</summary>
        Public Property ScannerStatus() As Status.CScannerStatus
            Get
                Return myScannerStatus
            End Get
            Set(ByVal Value As Status.CScannerStatus)
                myScannerStatus = Value
            End Set
        End Property

        ''' <summary>システムの状態を取得または設定します</summary>
        Public Property SystemStatus() As Status.CSystemStatus
            Get
                Return mySystemStatus
            End Get
            Set(ByVal Value As Status.CSystemStatus)
                mySystemStatus = Value
            End Set
        End Property

        ''' <summary>電源の状態を取得または設定します</summary>
        Public Property PowerStatus() As Status.CPowerStatus
            Get
                Return myPowerStatus
            End Get
            Set(ByVal Value As Status.CPowerStatus)
                myPowerStatus = Value
            End Set
        End Property

        ''' <summary>緊急退避を取得または設定します</summary>
        Public Property TemporaryRescue() As Status.CTemporaryRescue
            Get
                Return myTemporaryRescue
            End Get
            Set(ByVal Value As Status.CTemporaryRescue)
                myTemporaryRescue = Value
            End Set
        End Property

#End Region

#Region "Constractor"

        ''' <summary>
        '''　Sets Members and Instance
        ''' </summary>
        Public Sub New()
            ' XmlSerializer builds the object through this parameterless constructor, so status
            ' parts missing from the XML remain these default instances.
            myPrinterStatus = New Status.CPrinterStatus
            myScannerStatus = New Status.CScannerStatus
            mySystemStatus = New Status.CSystemStatus
            myPowerStatus = New Status.CPowerStatus
            myTemporaryRescue = New Status.CTemporaryRescue
        End Sub

#End Region

#Region "Copy"

        ''' <summary>
        ''' オブジェクトのデータをコピーした別オブジェクトを返す(新規に生成される)
        ''' </summary>
        ''' <returns>Copy Object</returns>
        Public Function Copy() As CDeviceStatusInfo
            ' Calling New here already creates five default parts, which the copies below replace
            ' one by one.
            Dim retCDeviceErrorStatusInfo As CDeviceStatusInfo = New CDeviceStatusInfo()
            With retCDeviceErrorStatusInfo
                .PrinterStatus = Me.PrinterStatus.Copy
                .ScannerStatus = Me.ScannerStatus.Copy
                .SystemStatus = Me.SystemStatus.Copy
                .PowerStatus = Me.PowerStatus.Copy
                .TemporaryRescue = Me.TemporaryRescue.Copy
            End With
            Return retCDeviceErrorStatusInfo
        End Function

#End Region

#Region "Equals"

        ''' <summary>
        ''' 全てのデータが等しい場合、同じインスタンスで有ればTrue、異なればFalseを返す
        ''' </summary>
        ''' <returns>True or False</returns>
        Public Overloads Function Equals(ByVal objInfo As CDeviceStatusInfo) As Boolean
            ' Overloads adds this typed Equals beside Object.Equals(Object), which stays as it is.
            ' Only calls whose argument is typed CDeviceStatusInfo reach this member-by-member
            ' comparison, and objInfo must not be Nothing.
            With objInfo
                If Not Me.PrinterStatus.Equals(.PrinterStatus) Then
                    Return False
                End If
                If Not Me.ScannerStatus.Equals(.ScannerStatus) Then
                    Return False
                End If
                If Not Me.SystemStatus.Equals(.SystemStatus) Then
                    Return False
                End If
                If Not Me.PowerStatus.Equals(.PowerStatus) Then
                    Return False
                End If
                If Not Me.TemporaryRescue.Equals(.TemporaryRescue) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region

    End Class

#End Region


#Region "EnableFunctionInfo"
    ''' <summary>
    ''' 各機能の設定チェック結果をまとめたクラス
    ''' </summary>
    <XmlType(TypeName:="EnableFunctionInfo")> _
    Public Class CEnableFunctionInfo

        ''' <summary>
        ''' Starts as "" in New, so Equals can call Equals on it even for objects never given a
        ''' serial number.
        ''' </summary>
        Private myDeviceSerialNumber As String
        ''' <summary>
        ''' XmlSerializer writes this as an unqualified FunctionStatusList element holding one
        ''' unqualified FunctionStatus element per entry, as set by the attributes on the property.
        ''' </summary>
        Private myFunctionStatusList As EnableFunctionInfo.CFunctionStatusList

        Public Property DeviceSerialNumber() As String
            Get
                Return myDeviceSerialNumber
            End Get
            Set(ByVal Value As String)
                myDeviceSerialNumber = Value
            End Set
        End Property

        ''' <summary>各機能の設定チェック結果</summary>
        <XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
           XmlArrayItem("FunctionStatus", _
           GetType(EnableFunctionInfo.CFunctionStatus), _
           Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property FunctionStatusList() As EnableFunctionInfo.CFunctionStatusList
            Get
                Return myFunctionStatusList
            End Get
            Set(ByVal Value As EnableFunctionInfo.CFunctionStatusList)
                myFunctionStatusList = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' A serial number missing from the XML stays "" rather than Nothing, because
            ' XmlSerializer starts from this constructor.
            myDeviceSerialNumber = ""
            myFunctionStatusList = New EnableFunctionInfo.CFunctionStatusList
        End Sub

        ''' <summary>
        ''' オブジェクトのデータをコピーした別オブジェクトを返す(新規に生成される)
        ''' </summary>
        ''' <returns>Copy Object</returns>
        Public Function Copy() As CEnableFunctionInfo
            Dim retCEnableFunctionInfo As CEnableFunctionInfo = New CEnableFunctionInfo()
            With retCEnableFunctionInfo
                ' Strings are immutable, so the serial number reference is shared, while the
                ' status list goes through its own Copy.
                .DeviceSerialNumber = Me.DeviceSerialNumber
                .FunctionStatusList = Me.FunctionStatusList.Copy()
            End With
            Return retCEnableFunctionInfo
        End Function

        ''' <summary>
        ''' 全てのデータが等しい場合、同じインスタンスで有ればTrue、異なればFalseを返す
        ''' </summary>
        ''' <returns>True or False</returns>
        Public Overloads Function Equals(ByVal objInfo As CEnableFunctionInfo) As Boolean
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so serial numbers differing only in
                ' letter case compare unequal. objInfo must not be Nothing.
                If Not Me.DeviceSerialNumber.Equals(.DeviceSerialNumber) Then
                    Return False
                End If
                If Not Me.FunctionStatusList.Equals(.FunctionStatusList) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' 各機能の設定チェック結果をまとめたクラス ビット列
    ''' </summary>
    <XmlType(TypeName:="EnableFunctionInfo2")> _
    Public Class CEnableFunctionInfo2

        ''' <summary>
        ''' Same layout as CEnableFunctionInfo, but the check results sit in one bit-status object
        ''' instead of a list. With no XML attributes on it, it serializes as an element named after
        ''' the property.
        ''' </summary>
        Private myDeviceSerialNumber As String
        Private myFunctionBitStatus As EnableFunctionInfo.CFunctionBitStatus

        Public Property DeviceSerialNumber() As String
            Get
                Return myDeviceSerialNumber
            End Get
            Set(ByVal Value As String)
                myDeviceSerialNumber = Value
            End Set
        End Property

        ''' <summary>各機能の設定チェック結果</summary>
        Public Property FunctionBitStatus() As EnableFunctionInfo.CFunctionBitStatus
            Get
                Return myFunctionBitStatus
            End Get
            Set(ByVal Value As EnableFunctionInfo.CFunctionBitStatus)
                myFunctionBitStatus = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Serial number "" and a new bit status form the default state that XmlSerializer
            ' starts from before applying the XML.
            myDeviceSerialNumber = ""
            myFunctionBitStatus = New EnableFunctionInfo.CFunctionBitStatus
        End Sub

        ''' <summary>
        ''' オブジェクトのデータをコピーした別オブジェクトを返す(新規に生成される)
        ''' </summary>
        ''' <returns>Copy Object</returns>
        Public Function Copy() As CEnableFunctionInfo2
            Dim retCEnableFunctionInfo As CEnableFunctionInfo2 = New CEnableFunctionInfo2()
            With retCEnableFunctionInfo
                .DeviceSerialNumber = Me.DeviceSerialNumber
                ' The bit status goes through its own Copy instead of having its reference
                ' assigned.
                .FunctionBitStatus = Me.FunctionBitStatus.Copy()
            End With
            Return retCEnableFunctionInfo
        End Function

        ''' <summary>
        ''' 全てのデータが等しい場合、同じインスタンスで有ればTrue、異なればFalseを返す
        ''' </summary>
        ''' <returns>True or False</returns>
        Public Overloads Function Equals(ByVal objInfo As CEnableFunctionInfo2) As Boolean
            With objInfo
                ' Serial number first, compared as ordinal text, then the bit status. A
                ' serial-number mismatch returns False without comparing bits.
                If Not Me.DeviceSerialNumber.Equals(.DeviceSerialNumber) Then
                    Return False
                End If
                If Not Me.FunctionBitStatus.Equals(.FunctionBitStatus) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class


#End Region


End Namespace
