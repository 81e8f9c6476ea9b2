' Groups a device's administrative data into XML-serializable containers: a typed list of
' consumables, counter data, part status, device status and enabled-function information. Each
' container owns its parts through settable properties whose fields start as new empty objects, so
' a fresh instance has no Nothing members until a caller assigns one. Copy builds a new container
' from each part's own Copy. Equals compares the parts in declaration order and returns False at
' the first mismatch. The types here do not call each other; they share only this copy-and-compare
' pattern.
Imports Comsumable = DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminInfo.Comsumable
Imports Counter = DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminInfo.Counter
Imports EnableFunctionInfo = DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminInfo.EnableFunctionInfo
Imports PartStatus = DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminInfo.PartStatus
Imports Status = DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminInfo.Status

Namespace AdminInfo

    ''' <summary>
    ''' A strongly typed list of CConsumable built on CollectionBase. Every member forwards to the
    ''' base List, so the base class's validation applies: Add, Insert and the Item setter reject
    ''' Nothing with ArgumentNullException.
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV345.Device.AdminInfo")> _
    Public Class CConsumableList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' Returns the index at which the item was appended, which equals the previous Count. For
        ''' example, the first Add on an empty list returns 0.
        ''' </summary>
        Public Function Add(ByVal value As Comsumable.CConsumable) As Integer
            Return MyBase.List.Add(value)
        End Function


        Default Public Property Item(ByVal index As Integer) As Comsumable.CConsumable
            Get
                ' index must lie from 0 to Count - 1, or the base list throws
                ' ArgumentOutOfRangeException.
                Return DirectCast(MyBase.List(index), Comsumable.CConsumable)
            End Get

            Set(ByVal value As Comsumable.CConsumable)
                ' The replacement goes through the base list's validation, so Nothing is rejected
                ' here just as in Add.
                MyBase.List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' IndexOf and Contains match through Object.Equals, which CConsumable does not override,
        ''' so they find only the same instance. They return -1 or False for a separate object with
        ''' equal fields; value comparison needs CConsumable.Equals.
        ''' </summary>
        Public Function IndexOf(ByVal value As Comsumable.CConsumable) As Integer
            Return MyBase.List.IndexOf(value)
        End Function


        ''' <summary>
        ''' An index equal to Count appends the item. A larger or negative index throws
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As Comsumable.CConsumable)
            MyBase.List.Insert(index, value)
        End Sub


        ''' <summary>
        ''' Removes only the first occurrence of the same instance. CollectionBase throws
        ''' ArgumentException when the item is not in the list.
        ''' </summary>
        Public Sub Remove(ByVal value As Comsumable.CConsumable)
            MyBase.List.Remove(value)
        End Sub


        Public Function Contains(ByVal value As Comsumable.CConsumable) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' Each element is replaced by its own CConsumable.Copy, in the same order, so changing the
        ''' copy's list or its elements leaves this list unchanged. An empty list gives a new empty
        ''' list, because the loop runs zero times when Count is 0.
        ''' </summary>
        Public Function Copy() As CConsumableList
            Dim objResult As New CConsumableList
            Dim intIndex As Integer
            For intIndex = 0 To Me.Count - 1
                objResult.Add(Me(intIndex).Copy())
            Next
            Copy = objResult
        End Function

        ''' <summary>
        ''' Compares in order: Nothing or a different Count gives False, then each pair is compared
        ''' until the first mismatch. Order matters, so [A, B] and [B, A] are unequal, while two
        ''' empty lists are equal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CConsumableList) As Boolean
            If objInfo Is Nothing Then
                Equals = False
                Exit Function
            End If
            If objInfo.Count <> Me.Count Then
                Equals = False
                Exit Function
            End If
            Dim intIndex As Integer
            For intIndex = 0 To Me.Count - 1
                ' The call is made on objInfo's element with Me's element as the argument. Neither
                ' can be Nothing, since the base list rejects Nothing on entry.
                If Not objInfo(intIndex).Equals(Me.Item(intIndex)) Then
                    Equals = False
                    Exit Function
                End If
            Next
            Equals = True
        End Function

    End Class

    ''' <summary>
    ''' Bundles the device counters: total, copy, print and scan/fax counter lists, plus one detail
    ''' counter object. Each part is replaced whole through its setter.
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV345.Device.AdminInfo")> _
    Public Class CDeviceCounterInfo
        ''' <summary>
        ''' Each part starts as a new empty object, so Copy and Equals can dereference it without a
        ''' Nothing check. Assigning Nothing through a setter makes both of them throw
        ''' NullReferenceException.
        ''' </summary>
        Private myTotalCounterInfoList As New Counter.CTotalCounterInfoList()
        Public Property TotalCounterInfoList() As Counter.CTotalCounterInfoList
            Get
                Return myTotalCounterInfoList
            End Get
            Set(ByVal Value As Counter.CTotalCounterInfoList)
                myTotalCounterInfoList = Value
            End Set
        End Property

        Private myCopyCounterInfoList As New Counter.CCopyCounterInfoList()
        Public Property CopyCounterInfoList() As Counter.CCopyCounterInfoList
            Get
                Return myCopyCounterInfoList
            End Get
            Set(ByVal Value As Counter.CCopyCounterInfoList)
                myCopyCounterInfoList = Value
            End Set
        End Property

        Private myPrintCounterInfoList As New Counter.CPrintCounterInfoList()
        Public Property PrintCounterInfoList() As Counter.CPrintCounterInfoList
            Get
                Return myPrintCounterInfoList
            End Get
            Set(ByVal Value As Counter.CPrintCounterInfoList)
                myPrintCounterInfoList = Value
            End Set
        End Property

        Private myScanFaxCounterInfoList As New Counter.CScanFaxCounterInfoList()
        Public Property ScanFaxCounterInfoList() As Counter.CScanFaxCounterInfoList
            Get
                Return myScanFaxCounterInfoList
            End Get
            Set(ByVal Value As Counter.CScanFaxCounterInfoList)
                myScanFaxCounterInfoList = Value
            End Set
        End Property

        Private myDetailCounterInfo As New Counter.CDetailCounterInfo()
        Public Property DetailCounterInfo() As Counter.CDetailCounterInfo
            Get
                Return myDetailCounterInfo
            End Get
            Set(ByVal Value As Counter.CDetailCounterInfo)
                myDetailCounterInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' Each part of the result comes from that part's own Copy rather than being assigned by
        ''' reference to this instance's object.
        ''' </summary>
        Public Function Copy() As CDeviceCounterInfo
            Dim objResult As New CDeviceCounterInfo()
            With objResult
                .TotalCounterInfoList = Me.TotalCounterInfoList.Copy()
                .CopyCounterInfoList = Me.CopyCounterInfoList.Copy()
                .PrintCounterInfoList = Me.PrintCounterInfoList.Copy()
                .ScanFaxCounterInfoList = Me.ScanFaxCounterInfoList.Copy()
                .DetailCounterInfo = Me.DetailCounterInfo.Copy()
            End With
            Copy = objResult
        End Function

        ''' <summary>
        ''' Compares the five parts in declaration order and stops at the first mismatch. Unlike
        ''' CConsumableList.Equals, there is no Nothing check, so objInfo must not be Nothing or
        ''' reading its members throws NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDeviceCounterInfo) As Boolean
            With objInfo
                If Not Me.TotalCounterInfoList.Equals(.TotalCounterInfoList) Then
                    Equals = False
                    Exit Function
                End If
                If Not Me.CopyCounterInfoList.Equals(.CopyCounterInfoList) Then
                    Equals = False
                    Exit Function
                End If
                If Not Me.PrintCounterInfoList.Equals(.PrintCounterInfoList) Then
                    Equals = False
                    Exit Function
                End If
                If Not Me.ScanFaxCounterInfoList.Equals(.ScanFaxCounterInfoList) Then
                    Equals = False
                    Exit Function
                End If
                If Not Me.DetailCounterInfo.Equals(.DetailCounterInfo) Then
                    Equals = False
                    Exit Function
                End If
            End With
            Equals = True
        End Function

    End Class

    ''' <summary>
    ''' Bundles the status of the device's parts: feed and output tray lists, the Adf, Platen,
    ''' KeyDevice and Hdd parts, the toner status list and the Rds part.
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV345.Device.AdminInfo")> _
    Public Class CDevicePartStatus
        ''' <summary>
        ''' As in the counter container, these fields start as new objects, which Copy and Equals
        ''' rely on when they call methods on every part.
        ''' </summary>
        Private myFeedTrayStatusList As New PartStatus.CFeedTrayStatusList()
        Public Property FeedTrayStatusList() As PartStatus.CFeedTrayStatusList
            Get
                Return myFeedTrayStatusList
            End Get
            Set(ByVal Value As PartStatus.CFeedTrayStatusList)
                myFeedTrayStatusList = Value
            End Set
        End Property

        Private myOutputTrayStatusList As New PartStatus.COutputTrayStatusList()
        Public Property OutputTrayStatusList() As PartStatus.COutputTrayStatusList
            Get
                Return myOutputTrayStatusList
            End Get
            Set(ByVal Value As PartStatus.COutputTrayStatusList)
                myOutputTrayStatusList = Value
            End Set
        End Property

        Private myAdf As New PartStatus.CAdfStatus()
        Public Property Adf() As PartStatus.CAdfStatus
            Get
                Return myAdf
            End Get
            Set(ByVal Value As PartStatus.CAdfStatus)
                myAdf = Value
            End Set
        End Property

        Private myPlaten As New PartStatus.CPlaten()
        Public Property Platen() As PartStatus.CPlaten
            Get
                Return myPlaten
            End Get
            Set(ByVal Value As PartStatus.CPlaten)
                myPlaten = Value
            End Set
        End Property

        Private myKeyDevice As New PartStatus.CKeyDevice()
        Public Property KeyDevice() As PartStatus.CKeyDevice
            Get
                Return myKeyDevice
            End Get
            Set(ByVal Value As PartStatus.CKeyDevice)
                myKeyDevice = Value
            End Set
        End Property

        Private myHdd As New PartStatus.CHdd()
        Public Property Hdd() As PartStatus.CHdd
            Get
                Return myHdd
            End Get
            Set(ByVal Value As PartStatus.CHdd)
                myHdd = Value
            End Set
        End Property

        Private myTonerStatusList As New PartStatus.CTonerStatusList()
        Public Property TonerStatusList() As PartStatus.CTonerStatusList
            Get
                Return myTonerStatusList
            End Get
            Set(ByVal Value As PartStatus.CTonerStatusList)
                myTonerStatusList = Value
            End Set
        End Property

        Private myRds As New PartStatus.CRds()
        Public Property Rds() As PartStatus.CRds
            Get
                Return myRds
            End Get
            Set(ByVal Value As PartStatus.CRds)
                myRds = Value
            End Set
        End Property

        ''' <summary>
        ''' The eight parts are copied in the same order that Equals checks them. A new part
        ''' property must be added to both methods, or copies and comparisons will ignore it.
        ''' </summary>
        Public Function Copy() As CDevicePartStatus
            Dim objResult As New CDevicePartStatus()
            With objResult
                .FeedTrayStatusList = Me.FeedTrayStatusList.Copy()
                .OutputTrayStatusList = Me.OutputTrayStatusList.Copy()
                .Adf = Me.Adf.Copy()
                .Platen = Me.Platen.Copy()
                .KeyDevice = Me.KeyDevice.Copy()
                .Hdd = Me.Hdd.Copy()
                .TonerStatusList = Me.TonerStatusList.Copy()
                .Rds = Me.Rds.Copy()
            End With
            Copy = objResult
        End Function

        ''' <summary>
        ''' This is the same early-exit comparison over the eight parts, and objInfo must not be
        ''' Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDevicePartStatus) As Boolean
            With objInfo
                If Not Me.FeedTrayStatusList.Equals(.FeedTrayStatusList) Then
                    Equals = False
                    Exit Function
                End If
                If Not Me.OutputTrayStatusList.Equals(.OutputTrayStatusList) Then
                    Equals = False
                    Exit Function
                End If
                If Not Me.Adf.Equals(.Adf) Then
                    Equals = False
                    Exit Function
                End If
                If Not Me.Platen.Equals(.Platen) Then
                    Equals = False
                    Exit Function
                End If
                If Not Me.KeyDevice.Equals(.KeyDevice) Then
                    Equals = False
                    Exit Function
                End If
                If Not Me.Hdd.Equals(.Hdd) Then
                    Equals = False
                    Exit Function
                End If
                If Not Me.TonerStatusList.Equals(.TonerStatusList) Then
                    Equals = False
                    Exit Function
                End If
                If Not Me.Rds.Equals(.Rds) Then
                    Equals = False
                    Exit Function
                End If
            End With
            Equals = True
        End Function

    End Class
    ''' <summary>
    ''' Bundles the printer, scanner, system and power status with the TemporaryRescue part, and
    ''' uses the same copy-and-compare pattern as the other containers.
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV345.Device.AdminInfo")> _
    Public Class CDeviceStatusInfo
        Private myPrinterStatus As New Status.CPrinterStatus()
        Public Property PrinterStatus() As Status.CPrinterStatus
            Get
                Return myPrinterStatus
            End Get
            Set(ByVal Value As Status.CPrinterStatus)
                myPrinterStatus = Value
            End Set
        End Property

        Private myScannerStatus As New Status.CScannerStatus()
        Public Property ScannerStatus() As Status.CScannerStatus
            Get
                Return myScannerStatus
            End Get
            Set(ByVal Value As Status.CScannerStatus)
                myScannerStatus = Value
            End Set
        End Property

        Private mySystemStatus As New Status.CSystemStatus()
        Public Property SystemStatus() As Status.CSystemStatus
            Get
                Return mySystemStatus
            End Get
            Set(ByVal Value As Status.CSystemStatus)
                mySystemStatus = Value
            End Set
        End Property

        Private myPowerStatus As New Status.CPowerStatus()
        Public Property PowerStatus() As Status.CPowerStatus
            Get
                Return myPowerStatus
            End Get
            Set(ByVal Value As Status.CPowerStatus)
                myPowerStatus = Value
            End Set
        End Property

        Private myTemporaryRescue As New Status.CTemporaryRescue()
        Public Property TemporaryRescue() As Status.CTemporaryRescue
            Get
                Return myTemporaryRescue
            End Get
            Set(ByVal Value As Status.CTemporaryRescue)
                myTemporaryRescue = Value
            End Set
        End Property

        ''' <summary>
        ''' Each of the five parts is taken from its own Copy. A part set to Nothing makes this
        ''' throw NullReferenceException.
        ''' </summary>
        Public Function Copy() As CDeviceStatusInfo
            Dim objResult As New CDeviceStatusInfo()
            With objResult
                .PrinterStatus = Me.PrinterStatus.Copy()
                .ScannerStatus = Me.ScannerStatus.Copy()
                .SystemStatus = Me.SystemStatus.Copy()
                .PowerStatus = Me.PowerStatus.Copy()
                .TemporaryRescue = Me.TemporaryRescue.Copy()
            End With
            Copy = objResult
        End Function

        ''' <summary>
        ''' Returns False at the first differing part, checking printer, scanner, system, power and
        ''' then TemporaryRescue. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDeviceStatusInfo) As Boolean
            With objInfo
                If Not Me.PrinterStatus.Equals(.PrinterStatus) Then
                    Equals = False
                    Exit Function
                End If
                If Not Me.ScannerStatus.Equals(.ScannerStatus) Then
                    Equals = False
                    Exit Function
                End If
                If Not Me.SystemStatus.Equals(.SystemStatus) Then
                    Equals = False
                    Exit Function
                End If
                If Not Me.PowerStatus.Equals(.PowerStatus) Then
                    Equals = False
                    Exit Function
                End If
                If Not Me.TemporaryRescue.Equals(.TemporaryRescue) Then
                    Equals = False
                    Exit Function
                End If
            End With
            Equals = True
        End Function

    End Class

    ''' <summary>
    ''' Pairs a device serial number with the list of enabled option function states. XmlType names
    ''' the type EnableFunctionInfo instead of using the class name, and unlike the other types here
    ''' it sets no XML namespace.
    ''' </summary>
    <Xml.Serialization.XmlType(TypeName:="EnableFunctionInfo")> _
    Public Class CEnableFunctionInfo
        Private myDeviceSerialNumber As String = ""
        ''' <summary>
        ''' デバイスシリアル番号を取得または設定する
        ''' </summary>
        Public Property DeviceSerialNumber() As String
            Get
                Return myDeviceSerialNumber
            End Get
            Set(ByVal Value As String)
                myDeviceSerialNumber = Value
            End Set
        End Property

        Private myFunctionStatusList As New EnableFunctionInfo.CFunctionStatusList()
        ''' <summary>
        ''' 有効オプション機能状態を取得または設定する
        ''' </summary>
        <System.Xml.Serialization.XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
         System.Xml.Serialization.XmlArrayItem("FunctionStatus", GetType(EnableFunctionInfo.CFunctionStatus), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property FunctionStatusList() As EnableFunctionInfo.CFunctionStatusList
            Get
                Return myFunctionStatusList
            End Get
            Set(ByVal Value As EnableFunctionInfo.CFunctionStatusList)
                myFunctionStatusList = Value
            End Set
        End Property

        Public Function Copy() As CEnableFunctionInfo
            Dim objResult As New CEnableFunctionInfo()
            With objResult
                .DeviceSerialNumber = Me.DeviceSerialNumber
                .FunctionStatusList = Me.FunctionStatusList.Copy()
            End With
            Copy = objResult
        End Function

        ''' <summary>
        ''' The serial number is compared ordinally and case-sensitively before the list. Me's
        ''' serial number and objInfo must not be Nothing, while a Nothing serial number on objInfo
        ''' simply gives False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CEnableFunctionInfo) As Boolean
            With objInfo
                If Not Me.DeviceSerialNumber.Equals(.DeviceSerialNumber) Then
                    Equals = False
                    Exit Function
                End If
                If Not Me.FunctionStatusList.Equals(.FunctionStatusList) Then
                    Equals = False
                    Exit Function
                End If
            End With
            Equals = True
        End Function

    End Class
End Namespace
