' Groups device admin data into top-level containers for XML serialization: a typed consumable
' list, plus counter, part-status, device-status and enabled-function records. Each container
' creates its member objects at field initialization. Its Copy calls every member's Copy to build
' an independent tree. Each Equals overload compares members in declaration order with their own
' typed Equals and returns False at the first difference. None of these overloads replaces
' Object.Equals, so collection lookups and Object-typed comparisons still use reference identity.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminInfo
    ''' <summary>
    ''' Consumable (list)
    ''' </summary>
    <XmlType(Namespace:="DataObjectV40.Device.AdminInfo")> _
    Public Class CConsumableList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' Typed wrapper over CollectionBase.List, which forwards to the inner ArrayList and
        ''' returns the new element's zero-based index; the first Add returns 0.
        ''' </summary>
        Public Shadows Function Add(ByVal value As Comsumable.CConsumable) As Integer
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' ArrayList.IndexOf matches with Object.Equals, which CConsumable leaves as reference
        ''' equality, so a separate instance with identical fields returns -1.
        ''' </summary>
        Public Shadows Function IndexOf(ByVal value As Comsumable.CConsumable) As Integer
            Return MyBase.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Valid indexes run from 0 to Count: an index equal to Count appends at the end, and
        ''' anything else raises ArgumentOutOfRangeException.
        ''' </summary>
        Public Shadows Sub Insert(ByVal index As Integer, ByVal value As Comsumable.CConsumable)
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Removes the first element that is the same reference; CollectionBase raises
        ''' ArgumentException when no such element exists, including for an equal-looking copy.
        ''' </summary>
        Public Shadows Sub Remove(ByVal value As Comsumable.CConsumable)
            MyBase.List.Remove(value)
        End Sub

        ''' <summary>
        ''' Like IndexOf, this is a reference check, not the field-by-field comparison of
        ''' CConsumable.Equals.
        ''' </summary>
        Public Shadows Function Contains(ByVal value As Comsumable.CConsumable) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' Reads cast the stored Object back to CConsumable; an index outside 0 to Count-1 raises
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As Comsumable.CConsumable
            Get
                Return CType(MyBase.List.Item(index), Comsumable.CConsumable)
            End Get
            Set(ByVal value As Comsumable.CConsumable)
                MyBase.List.Item(index) = value
            End Set
        End Property

        '新インスタンスの生成
        Public Function Copy() As CConsumableList
            ' Builds a new list and appends each element's own Copy in order, so the result shares
            ' no CConsumable or level object with this list.
            Dim objInfo As New CConsumableList
            ' An empty list yields an empty copy, because the loop runs from 0 to -1 and its body
            ' never executes.
            For cnt As Integer = 0 To Me.Count - 1
                objInfo.Add(Me.Item(cnt).Copy)
            Next
            Return objInfo
        End Function

        '情報の比較
        Public Overloads Function Equals(ByVal objInfo As CConsumableList) As Boolean
            ' Only a Nothing argument is handled here. Elements of both lists must be non-Nothing,
            ' because Item(cnt).Equals dereferences them.
            If objInfo Is Nothing Then Return False

            ' Different counts end the check early, so lists of 2 and 3 consumables are unequal
            ' without any element comparison.
            If objInfo.Count <> Me.Count Then Return False
            For cnt As Integer = 0 To Me.Count - 1
                ' Order matters: [A, B] and [B, A] differ at index 0 even when they hold the same
                ' consumables. The call is made on the argument's element, so the typed
                ' CConsumable.Equals runs on it.
                If objInfo.Item(cnt).Equals(Me.Item(cnt)) = False Then
                    Return False
                End If
            Next
            ' Reached only when the counts match and every position compared equal, which includes
            ' two empty lists.
            Return True
        End Function

    End Class

    ''' <summary>
    ''' DeviceCounterInfo (GetDeviceCounterInfoで取得可能な項目です)
    ''' </summary>
    <XmlType(Namespace:="DataObjectV40.Device.AdminInfo")> _
    Public Class CDeviceCounterInfo
        ''' <summary>
        ''' Every counter member starts as a new object so Copy and Equals can call into it;
        ''' assigning Nothing through a setter would make both throw.
        ''' </summary>
        Private myTotalCounterInfoList As Counter.CTotalCounterInfoList = New Counter.CTotalCounterInfoList
        Public Property TotalCounterInfoList() As Counter.CTotalCounterInfoList
            Get
                Return myTotalCounterInfoList
            End Get
            Set(ByVal Value As Counter.CTotalCounterInfoList)
                myTotalCounterInfoList = Value
            End Set
        End Property

        Private myCopyCounterInfoList As Counter.CCopyCounterInfoList = New Counter.CCopyCounterInfoList
        Public Property CopyCounterInfoList() As Counter.CCopyCounterInfoList
            Get
                Return myCopyCounterInfoList
            End Get
            Set(ByVal Value As Counter.CCopyCounterInfoList)
                myCopyCounterInfoList = Value
            End Set
        End Property

        Private myPrintCounterInfoList As Counter.CPrintCounterInfoList = New Counter.CPrintCounterInfoList
        Public Property PrintCounterInfoList() As Counter.CPrintCounterInfoList
            Get
                Return myPrintCounterInfoList
            End Get
            Set(ByVal Value As Counter.CPrintCounterInfoList)
                myPrintCounterInfoList = Value
            End Set
        End Property

        Private myScanFaxCounterInfoList As Counter.CScanFaxCounterInfoList = New Counter.CScanFaxCounterInfoList
        Public Property ScanFaxCounterInfoList() As Counter.CScanFaxCounterInfoList
            Get
                Return myScanFaxCounterInfoList
            End Get
            Set(ByVal Value As Counter.CScanFaxCounterInfoList)
                myScanFaxCounterInfoList = Value
            End Set
        End Property

        Private myDetailCounterInfo As Counter.CDetailCounterInfo = New Counter.CDetailCounterInfo
        Public Property DetailCounterInfo() As Counter.CDetailCounterInfo
            Get
                Return myDetailCounterInfo
            End Get
            Set(ByVal Value As Counter.CDetailCounterInfo)
                myDetailCounterInfo = Value
            End Set
        End Property

        '新インスタンスの生成
        Public Function Copy() As CDeviceCounterInfo
            Dim objInfo As New CDeviceCounterInfo
            With objInfo
                ' Each member's own Copy is called here, so the copy is only as deep as those
                ' member types make it.
                .TotalCounterInfoList = Me.TotalCounterInfoList.Copy
                .CopyCounterInfoList = Me.CopyCounterInfoList.Copy
                .PrintCounterInfoList = Me.PrintCounterInfoList.Copy
                .ScanFaxCounterInfoList = Me.ScanFaxCounterInfoList.Copy
                .DetailCounterInfo = Me.DetailCounterInfo.Copy
            End With
            Return objInfo
        End Function

        '情報の比較
        Public Overloads Function Equals(ByVal objInfo As CDeviceCounterInfo) As Boolean
            With objInfo
                If TotalCounterInfoList.Equals(.TotalCounterInfoList) = False Then Return False
                If CopyCounterInfoList.Equals(.CopyCounterInfoList) = False Then Return False
                If PrintCounterInfoList.Equals(.PrintCounterInfoList) = False Then Return False
                If ScanFaxCounterInfoList.Equals(.ScanFaxCounterInfoList) = False Then Return False
                If DetailCounterInfo.Equals(.DetailCounterInfo) = False Then Return False
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' DevicePartStatus (GetDevicePartStatus)
    ''' </summary>
    <XmlType(Namespace:="DataObjectV40.Device.AdminInfo")> _
    Public Class CDevicePartStatus
        Private myFeedTrayStatusList As PartStatus.CFeedTrayStatusList = New PartStatus.CFeedTrayStatusList
        Public Property FeedTrayStatusList() As PartStatus.CFeedTrayStatusList
            Get
                Return myFeedTrayStatusList
            End Get
            Set(ByVal Value As PartStatus.CFeedTrayStatusList)
                myFeedTrayStatusList = Value
            End Set
        End Property

        Private myOutputTrayStatusList As PartStatus.COutputTrayStatusList = New PartStatus.COutputTrayStatusList
        Public Property OutputTrayStatusList() As PartStatus.COutputTrayStatusList
            Get
                Return myOutputTrayStatusList
            End Get
            Set(ByVal Value As PartStatus.COutputTrayStatusList)
                myOutputTrayStatusList = Value
            End Set
        End Property

        Private myAdf As PartStatus.CAdfStatus = New PartStatus.CAdfStatus
        Public Property Adf() As PartStatus.CAdfStatus
            Get
                Return myAdf
            End Get
            Set(ByVal Value As PartStatus.CAdfStatus)
                myAdf = Value
            End Set
        End Property

        Private myPlaten As PartStatus.CPlaten = New PartStatus.CPlaten
        Public Property Platen() As PartStatus.CPlaten
            Get
                Return myPlaten
            End Get
            Set(ByVal Value As PartStatus.CPlaten)
                myPlaten = Value
            End Set
        End Property

        Private myKeyDevice As PartStatus.CKeyDevice = New PartStatus.CKeyDevice
        Public Property KeyDevice() As PartStatus.CKeyDevice
            Get
                Return myKeyDevice
            End Get
            Set(ByVal Value As PartStatus.CKeyDevice)
                myKeyDevice = Value
            End Set
        End Property

        Private myHdd As PartStatus.CHdd = New PartStatus.CHdd
        Public Property Hdd() As PartStatus.CHdd
            Get
                Return myHdd
            End Get
            Set(ByVal Value As PartStatus.CHdd)
                myHdd = Value
            End Set
        End Property

        Private myTonerStatusList As PartStatus.CTonerStatusList = New PartStatus.CTonerStatusList
        Public Property TonerStatusList() As PartStatus.CTonerStatusList
            Get
                Return myTonerStatusList
            End Get
            Set(ByVal Value As PartStatus.CTonerStatusList)
                myTonerStatusList = Value
            End Set
        End Property

        Private myRds As PartStatus.CRds = New PartStatus.CRds
        Public Property Rds() As PartStatus.CRds
            Get
                Return myRds
            End Get
            Set(ByVal Value As PartStatus.CRds)
                myRds = Value
            End Set
        End Property

        '新インスタンスの生成
        Public Function Copy() As CDevicePartStatus
            ' All eight members are copied through their own Copy. A new member must be added to
            ' the field list, Copy and Equals together, or it will be left out of both.
            Dim objInfo As New CDevicePartStatus
            With objInfo
                .FeedTrayStatusList = Me.FeedTrayStatusList.Copy
                .OutputTrayStatusList = Me.OutputTrayStatusList.Copy
                .Adf = Me.Adf.Copy
                .Platen = Me.Platen.Copy
                .KeyDevice = Me.KeyDevice.Copy
                .Hdd = Me.Hdd.Copy
                .TonerStatusList = Me.TonerStatusList.Copy
                .Rds = Me.Rds.Copy
            End With
            Return objInfo
        End Function

        '情報の比較
        Public Overloads Function Equals(ByVal objInfo As CDevicePartStatus) As Boolean
            ' The argument is not checked for Nothing, so callers must pass an instance; the With
            ' block dereferences it at the first member.
            With objInfo
                If FeedTrayStatusList.Equals(.FeedTrayStatusList) = False Then Return False
                If OutputTrayStatusList.Equals(.OutputTrayStatusList) = False Then Return False
                If Adf.Equals(.Adf) = False Then Return False
                If Platen.Equals(.Platen) = False Then Return False
                If KeyDevice.Equals(.KeyDevice) = False Then Return False
                If Hdd.Equals(.Hdd) = False Then Return False
                If TonerStatusList.Equals(.TonerStatusList) = False Then Return False
                If Rds.Equals(.Rds) = False Then Return False
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' DeviceStatusInfo (GetDeviceStatusInfoで取得可能な項目です)
    ''' </summary>
    <XmlType(Namespace:="DataObjectV40.Device.AdminInfo")> _
    Public Class CDeviceStatusInfo
        ''' <summary>
        ''' Status members start as fresh objects, like those of the other containers, so a newly
        ''' constructed instance can be copied or compared straight away.
        ''' </summary>
        Private myPrinterStatus As Status.CPrinterStatus = New Status.CPrinterStatus
        Public Property PrinterStatus() As Status.CPrinterStatus
            Get
                Return myPrinterStatus
            End Get
            Set(ByVal Value As Status.CPrinterStatus)
                myPrinterStatus = Value
            End Set
        End Property

        Private myScannerStatus As Status.CScannerStatus = New Status.CScannerStatus
        Public Property ScannerStatus() As Status.CScannerStatus
            Get
                Return myScannerStatus
            End Get
            Set(ByVal Value As Status.CScannerStatus)
                myScannerStatus = Value
            End Set
        End Property

        Private mySystemStatus As Status.CSystemStatus = New Status.CSystemStatus
        Public Property SystemStatus() As Status.CSystemStatus
            Get
                Return mySystemStatus
            End Get
            Set(ByVal Value As Status.CSystemStatus)
                mySystemStatus = Value
            End Set
        End Property

        Private myPowerStatus As Status.CPowerStatus = New Status.CPowerStatus
        Public Property PowerStatus() As Status.CPowerStatus
            Get
                Return myPowerStatus
            End Get
            Set(ByVal Value As Status.CPowerStatus)
                myPowerStatus = Value
            End Set
        End Property

        Private myTemporaryRescue As Status.CTemporaryRescue = New Status.CTemporaryRescue
        Public Property TemporaryRescue() As Status.CTemporaryRescue
            Get
                Return myTemporaryRescue
            End Get
            Set(ByVal Value As Status.CTemporaryRescue)
                myTemporaryRescue = Value
            End Set
        End Property

        '新インスタンスの生成
        Public Function Copy() As CDeviceStatusInfo
            Dim objInfo As New CDeviceStatusInfo
            With objInfo
                ' Copies are assigned through the public setters, so the new instance's
                ' initializer objects are replaced and discarded.
                .PrinterStatus = Me.PrinterStatus.Copy
                .ScannerStatus = Me.ScannerStatus.Copy
                .SystemStatus = Me.SystemStatus.Copy
                .PowerStatus = Me.PowerStatus.Copy
                .TemporaryRescue = Me.TemporaryRescue.Copy
            End With
            Return objInfo
        End Function

        '情報の比較
        Public Overloads Function Equals(ByVal objInfo As CDeviceStatusInfo) As Boolean
            With objInfo
                If PrinterStatus.Equals(.PrinterStatus) = False Then Return False
                If ScannerStatus.Equals(.ScannerStatus) = False Then Return False
                If SystemStatus.Equals(.SystemStatus) = False Then Return False
                If PowerStatus.Equals(.PowerStatus) = False Then Return False
                If TemporaryRescue.Equals(.TemporaryRescue) = False Then Return False
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' EnableFunctionInfo (GetEnableFunctionInfoで取得可能な項目です)
    ''' </summary>
    <XmlType(TypeName:="EnableFunctionInfo")> _
    Public Class CEnableFunctionInfo
        ''' <summary>
        ''' Plain string that Equals compares exactly and first, so a different serial number
        ''' returns False before the function list is examined.
        ''' </summary>
        Private myDeviceSerialNumber As String = ""
        Public Property DeviceSerialNumber() As String
            Get
                Return myDeviceSerialNumber
            End Get
            Set(ByVal Value As String)
                myDeviceSerialNumber = Value
            End Set
        End Property

        Private myFunctionStatusList As EnableFunctionInfo.CFunctionStatusList = New EnableFunctionInfo.CFunctionStatusList
        ''' <summary>
        ''' Serializes the list as an unqualified wrapper element whose children are unqualified
        ''' FunctionStatus elements, each read back as CFunctionStatus; the class itself is named
        ''' EnableFunctionInfo instead of carrying an XML namespace.
        ''' </summary>
        <XmlArray(Form:=Xml.Schema.XmlSchemaForm.Unqualified), _
        XmlArrayItem(Form:=Xml.Schema.XmlSchemaForm.Unqualified, ElementName:="FunctionStatus", Type:=GetType(EnableFunctionInfo.CFunctionStatus))> _
        Public Property FunctionStatusList() As EnableFunctionInfo.CFunctionStatusList
            Get
                Return myFunctionStatusList
            End Get
            Set(ByVal Value As EnableFunctionInfo.CFunctionStatusList)
                myFunctionStatusList = Value
            End Set
        End Property

        '新インスタンスの生成
        Public Function Copy() As CEnableFunctionInfo
            Dim objInfo As New CEnableFunctionInfo
            With objInfo
                .DeviceSerialNumber = Me.DeviceSerialNumber
                ' The function list is copied through its own Copy rather than shared; the serial
                ' number string needs no copy because strings are immutable.
                .FunctionStatusList = Me.FunctionStatusList.Copy
            End With
            Return objInfo
        End Function

        '情報の比較
        Public Overloads Function Equals(ByVal objInfo As CEnableFunctionInfo) As Boolean
            With objInfo
                If DeviceSerialNumber.Equals(.DeviceSerialNumber) = False Then Return False
                If FunctionStatusList.Equals(.FunctionStatusList) = False Then Return False
            End With
            Return True
        End Function
    End Class

End Namespace
