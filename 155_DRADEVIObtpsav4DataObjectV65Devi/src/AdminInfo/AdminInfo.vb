' Containers for a device's administrative data: consumables, counters, part status, overall
' status and enabled-function information, each tagged for XmlSerializer. A typed CollectionBase
' list holds CConsumable items. The other classes create their nested objects with New where the
' fields are declared, so a newly built instance has no Nothing members. Copy builds a new
' instance and replaces each member with that member's own Copy; Equals goes through the members
' in a fixed order and returns False at the first one whose own Equals fails. Apart from
' construction, these classes use only Copy and Equals of the nested Counter, PartStatus, Status
' and EnableFunctionInfo types.
Imports System.Collections
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminInfo.Comsumable

Namespace AdminInfo

#Region "Bean Class - CConsumableList"

    ''' <summary>
    ''' A typed list over CollectionBase; the XmlType Namespace places this type in the given XML
    ''' namespace when it is serialized.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute( _
     Namespace:="DataObjectV65.Device.AdminInfo" _
    )> _
    Public Class CConsumableList
        Inherits CollectionBase

#Region " Property"
        Public Sub New()


        End Sub
        ''' <summary>
        ''' The default property lets callers write list(i). Reads cast the stored object back to
        ''' CConsumable, and an index outside 0 to Count-1 throws ArgumentOutOfRangeException from
        ''' the underlying list.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CConsumable
            Get
                Return CType(List(index), CConsumable)
            End Get
            Set(ByVal value As CConsumable)
                ' Writes go through List rather than InnerList, so CollectionBase runs its
                ' OnValidate and OnSet hooks.
                List(index) = value
            End Set
        End Property

#End Region

#Region " Function"
        ''' <summary>
        ''' Returns the index the item was added at, which equals Count before the call; an empty
        ''' list returns 0.
        ''' </summary>
        Public Function Add(ByVal value As CConsumable) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CConsumable) As Integer
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' An index equal to Count appends; a negative index or one above Count throws
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CConsumable)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' CollectionBase throws ArgumentException when the item is not found in the list, instead
        ''' of ignoring it.
        ''' </summary>
        Public Sub Remove(ByVal value As CConsumable)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CConsumable) As Boolean
            Return (List.Contains(value))
        End Function


        ''' <summary>
        ''' Fills a new list with each item's Copy in the same order, so the clone holds no
        ''' CConsumable object from the original; an empty list gives an empty list.
        ''' </summary>
        Public Function Copy() As CConsumableList
            Dim newList As New CConsumableList
            Dim i As Integer
            For i = 0 To Count - 1
                newList.Add(Me.Item(i).Copy())
            Next
            Return newList

        End Function

        ''' <summary>
        ''' Nothing gives False and differing counts give False. Otherwise items are compared
        ''' position by position, so the same items in a different order are unequal; two empty
        ''' lists are equal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CConsumableList) As Boolean

            If (objInfo Is Nothing) Then
                Return False
            End If

            If (objInfo.Count) <> (Me.Count) Then
                Return False
            End If

            Dim i As Integer
            For i = 0 To (Me.Count - 1)
                ' The argument's item is the receiver here, so objInfo(i).Equals is called with
                ' Me(i) as its parameter.
                If Not objInfo(i).Equals(Me(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function


#End Region

    End Class

#End Region

#Region "Bean Class - DeviceCounterInfo CLASSES"

    ''' <summary>
    ''' Groups the device's counter data: total counters, per-paper-size sheets, copy, print and
    ''' scan/fax breakdowns, detail counters and the eco index.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute( _
      Namespace:="DataObjectV65.Device.AdminInfo" _
    )> _
    Public Class CDeviceCounterInfo
#Region "Property's"

        '機器カウンター情報(TotalCounterInfo)（ArrayList）【機能追加によりカウンタを複数保持】
        Private myTotalCounterInfoList As New Counter.CTotalCounterInfoList
        ''' <summary>
        ''' Setters store whatever is passed, and Copy and Equals then call into that object, so a
        ''' replacement should be a real instance.
        ''' </summary>
        Public Property TotalCounterInfoList() As Counter.CTotalCounterInfoList
            Get
                Return myTotalCounterInfoList
            End Get
            Set(ByVal value As Counter.CTotalCounterInfoList)
                myTotalCounterInfoList = value
            End Set
        End Property

        '用紙サイズ別カウンタ
        Private myPaperSheetInfo As New CPaperSheetInfo
        '［コピー］用紙サイズ別情報(ArrayList)
        Private myCopyCounterInfoList As New Counter.CCopyCounterInfoList
        '［プリント］用紙サイズ別情報（ArrayList）
        Private myPrintCounterInfoList As New Counter.CPrintCounterInfoList


        '［スキャン］送信方法別・読取サイズ別情報（ArrayList）
        Private myScanFaxCounterInfoList As New Counter.CScanFaxCounterInfoList

        '［排出物/資源情報］
        Private myDetailCounterInfo As New Counter.CDetailCounterInfo

        ' ECO-SCOPE
        Private myEcoIndex As New Counter.CEcoIndex

        Public Property PaperSheetInfo() As CPaperSheetInfo
            Get
                Return myPaperSheetInfo
            End Get
            Set(ByVal value As CPaperSheetInfo)
                myPaperSheetInfo = value
            End Set
        End Property

        Public Property CopyCounterInfoList() As Counter.CCopyCounterInfoList
            Get
                Return myCopyCounterInfoList
            End Get
            Set(ByVal value As Counter.CCopyCounterInfoList)
                myCopyCounterInfoList = value
            End Set
        End Property

        Public Property PrintCounterInfoList() As Counter.CPrintCounterInfoList
            Get
                Return myPrintCounterInfoList
            End Get
            Set(ByVal value As Counter.CPrintCounterInfoList)
                myPrintCounterInfoList = value
            End Set
        End Property

        Public Property ScanFaxCounterInfoList() As Counter.CScanFaxCounterInfoList
            Get
                Return myScanFaxCounterInfoList
            End Get
            Set(ByVal value As Counter.CScanFaxCounterInfoList)
                myScanFaxCounterInfoList = value
            End Set
        End Property

        Public Property DetailCounterInfo() As Counter.CDetailCounterInfo
            Get
                Return myDetailCounterInfo
            End Get
            Set(ByVal value As Counter.CDetailCounterInfo)
                myDetailCounterInfo = value
            End Set
        End Property

        Public Property EcoIndex() As Counter.CEcoIndex
            Get
                Return myEcoIndex
            End Get
            Set(ByVal value As Counter.CEcoIndex)
                myEcoIndex = value
            End Set
        End Property

#End Region

#Region "Function"

        ''' <summary>
        ''' New CDeviceCounterInfo already creates default members; each one is then replaced with a
        ''' Copy of this object's member, so none of the seven objects is shared with the original.
        ''' </summary>
        Public Function Copy() As CDeviceCounterInfo
            Dim objInfo As New CDeviceCounterInfo

            With objInfo
                .TotalCounterInfoList = Me.TotalCounterInfoList.Copy
                .PaperSheetInfo = Me.PaperSheetInfo.Copy
                .CopyCounterInfoList = Me.CopyCounterInfoList.Copy
                .PrintCounterInfoList = Me.PrintCounterInfoList.Copy
                .ScanFaxCounterInfoList = Me.ScanFaxCounterInfoList.Copy
                .DetailCounterInfo = Me.DetailCounterInfo.Copy
                .EcoIndex = Me.EcoIndex.Copy
            End With

            Return objInfo

        End Function


        ''' <summary>
        ''' Members are checked in the same order Copy clones them; the first nested Equals that
        ''' fails returns False, and later members are not examined.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceCounterInfo) As Boolean

            With objInfo
                If Not (Me.TotalCounterInfoList.Equals(.TotalCounterInfoList)) Then
                    Return False
                End If

                If Not (Me.PaperSheetInfo.Equals(.PaperSheetInfo)) Then
                    Return False
                End If

                If Not (Me.CopyCounterInfoList.Equals(.CopyCounterInfoList)) Then

                    Return False
                End If

                If Not (Me.PrintCounterInfoList.Equals(.PrintCounterInfoList)) Then

                    Return False
                End If

                If Not (Me.ScanFaxCounterInfoList.Equals(.ScanFaxCounterInfoList)) Then

                    Return False
                End If

                If Not (Me.DetailCounterInfo.Equals(.DetailCounterInfo)) Then

                    Return False
                End If

                If Not (Me.EcoIndex.Equals(.EcoIndex)) Then

                    Return False
                End If
            End With

            Return True
        End Function

#End Region

    End Class

#End Region

#Region "Bean Class - DevicePartStatus Classes"

    ''' <summary>
    ''' Groups the status of device parts: feed and output tray lists, ADF, platen, key device, HDD,
    ''' toner list and Rds.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute( _
      Namespace:="DataObjectV65.Device.AdminInfo" _
    )> _
    Public Class CDevicePartStatus
#Region "Property's"

        ''' <summary>
        ''' Every part field is created with New here, so a default instance can be copied or
        ''' compared without extra setup.
        ''' </summary>
        Private myFeedTrayStatusList As New PartStatus.CFeedTrayStatusList
        Public Property FeedTrayStatusList() As PartStatus.CFeedTrayStatusList
            Get
                Return myFeedTrayStatusList
            End Get
            Set(ByVal value As PartStatus.CFeedTrayStatusList)
                myFeedTrayStatusList = value
            End Set
        End Property


        Private myOutputTrayStatusList As New PartStatus.COutputTrayStatusList
        Public Property OutputTrayStatusList() As PartStatus.COutputTrayStatusList
            Get
                Return myOutputTrayStatusList
            End Get
            Set(ByVal value As PartStatus.COutputTrayStatusList)
                myOutputTrayStatusList = value
            End Set
        End Property

        Private myAdf As New PartStatus.CAdfStatus
        Public Property Adf() As PartStatus.CAdfStatus
            Get
                Return myAdf
            End Get
            Set(ByVal value As PartStatus.CAdfStatus)
                myAdf = value
            End Set
        End Property

        Private myPlaten As New PartStatus.CPlaten
        Public Property Platen() As PartStatus.CPlaten
            Get
                Return myPlaten
            End Get
            Set(ByVal value As PartStatus.CPlaten)
                myPlaten = value
            End Set
        End Property

        Private myKeyDevice As New PartStatus.CKeyDevice
        Public Property KeyDevice() As PartStatus.CKeyDevice
            Get
                Return myKeyDevice
            End Get
            Set(ByVal value As PartStatus.CKeyDevice)
                myKeyDevice = value
            End Set
        End Property

        Private myHdd As New PartStatus.CHdd
        Public Property Hdd() As PartStatus.CHdd
            Get
                Return myHdd
            End Get
            Set(ByVal value As PartStatus.CHdd)
                myHdd = value
            End Set
        End Property


        ''' <summary>
        ''' The toner entries are held as a list object, which is cloned and compared through its
        ''' own Copy and Equals like the tray lists.
        ''' </summary>
        Private myTonerStatusList As New PartStatus.CTonerStatusList
        Public Property TonerStatusList() As PartStatus.CTonerStatusList
            Get
                Return myTonerStatusList
            End Get
            Set(ByVal value As PartStatus.CTonerStatusList)
                myTonerStatusList = value
            End Set
        End Property

        Private myRds As New PartStatus.CRds
        Public Property Rds() As PartStatus.CRds
            Get
                Return myRds
            End Get
            Set(ByVal value As PartStatus.CRds)
                myRds = value
            End Set
        End Property

#End Region


#Region "Function"
        ''' <summary>
        ''' Each of the eight members is replaced with its own Copy, so the result shares no
        ''' part-status object with this instance.
        ''' </summary>
        Public Function Copy() As CDevicePartStatus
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

        ''' <summary>
        ''' Compares the eight members in declaration order and stops at the first mismatch.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDevicePartStatus) As Boolean

            With objInfo
                If Not (Me.FeedTrayStatusList.Equals(.FeedTrayStatusList)) Then
                    Return False
                End If

                If Not (Me.OutputTrayStatusList.Equals(.OutputTrayStatusList)) Then

                    Return False
                End If

                If Not (Me.Adf.Equals(.Adf)) Then

                    Return False
                End If

                If Not (Me.Platen.Equals(.Platen)) Then

                    Return False
                End If

                If Not (Me.KeyDevice.Equals(.KeyDevice)) Then

                    Return False
                End If

                If Not (Me.Hdd.Equals(.Hdd)) Then

                    Return False
                End If

                If Not (Me.TonerStatusList.Equals(.TonerStatusList)) Then

                    Return False
                End If

                If Not (Me.Rds.Equals(.Rds)) Then

                    Return False
                End If
            End With

            Return True
        End Function


#End Region

    End Class

#End Region

#Region "Bean Class - DeviceStatus Classes"

    ''' <summary>
    ''' Groups the printer, scanner, system and power status with the temporary-rescue state.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute( _
      Namespace:="DataObjectV65.Device.AdminInfo" _
    )> _
    Public Class CDeviceStatusInfo
#Region "Property's"

        ' P/Cからのジョブ実行可否状態
        Private myPrinterStatus As New Status.CPrinterStatus
        Public Property PrinterStatus() As Status.CPrinterStatus
            Get
                Return myPrinterStatus
            End Get
            Set(ByVal value As Status.CPrinterStatus)
                myPrinterStatus = value
            End Set
        End Property

        '本体との接続状態
        Private myScannerStatus As New Status.CScannerStatus
        Public Property ScannerStatus() As Status.CScannerStatus
            Get
                Return myScannerStatus
            End Get
            Set(ByVal value As Status.CScannerStatus)
                myScannerStatus = value
            End Set
        End Property

        ''' <summary>
        ''' Like the other status members, it is created at declaration, so SystemStatus is never
        ''' Nothing unless a caller assigns Nothing.
        ''' </summary>
        Private mySystemStatus As New Status.CSystemStatus

        Public Property SystemStatus() As Status.CSystemStatus
            Get
                Return mySystemStatus
            End Get
            Set(ByVal value As Status.CSystemStatus)
                mySystemStatus = value
            End Set
        End Property

        Private myPowerStatus As New Status.CPowerStatus
        Public Property PowerStatus() As Status.CPowerStatus
            Get
                Return myPowerStatus
            End Get
            Set(ByVal value As Status.CPowerStatus)
                myPowerStatus = value
            End Set
        End Property

        Private myTemporaryRescue As New Status.CTemporaryRescue
        Public Property TemporaryRescue() As Status.CTemporaryRescue
            Get
                Return myTemporaryRescue
            End Get
            Set(ByVal value As Status.CTemporaryRescue)
                myTemporaryRescue = value
            End Set
        End Property

#End Region


#Region "Function"
        ''' <summary>
        ''' Each of the five status objects is cloned through its own Copy, so changing the copy
        ''' leaves this instance unchanged.
        ''' </summary>
        Public Function Copy() As CDeviceStatusInfo
            Dim objInfo As New CDeviceStatusInfo

            With objInfo
                .PrinterStatus = Me.PrinterStatus.Copy
                .ScannerStatus = Me.ScannerStatus.Copy
                .SystemStatus = Me.SystemStatus.Copy
                .PowerStatus = Me.PowerStatus.Copy
                .TemporaryRescue = Me.TemporaryRescue.Copy
            End With

            Return objInfo

        End Function


        ''' <summary>
        ''' Checks the five status members in a fixed order, returning False as soon as one nested
        ''' Equals fails.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceStatusInfo) As Boolean
            With objInfo
                If Not (Me.PrinterStatus.Equals(.PrinterStatus)) Then
                    Return False
                End If

                If Not (Me.ScannerStatus.Equals(.ScannerStatus)) Then

                    Return False
                End If


                If Not (Me.SystemStatus.Equals(.SystemStatus)) Then

                    Return False
                End If

                If Not (Me.PowerStatus.Equals(.PowerStatus)) Then
                    Return False
                End If

                If Not (Me.TemporaryRescue.Equals(.TemporaryRescue)) Then
                    Return False
                End If

            End With
            Return True
        End Function

#End Region

    End Class

#End Region


#Region "Bean Class - EnableFunctionInfo CLASSES"

    ''' <summary>
    ''' Enabled-function data for one device, keyed by serial number; this XmlType sets a TypeName
    ''' rather than the Namespace used by the classes above.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute( _
     TypeName:="EnableFunctionInfo" _
    )> _
    Public Class CEnableFunctionInfo
#Region "Property's"

        ''' <summary>
        ''' Starts as "" rather than Nothing, so Equals can call DeviceSerialNumber.Equals on a
        ''' default instance.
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

        ''' <summary>
        ''' Created at declaration, so Copy and Equals can always call into the list on a default
        ''' instance.
        ''' </summary>
        Private myFunctionStatusList As New EnableFunctionInfo.CFunctionStatusList

        ''' <summary>
        ''' Serializes the list as a wrapper element named after the property, holding one
        ''' unqualified "FunctionStatus" element for each CFunctionStatus item.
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

        ''' <summary>
        ''' The serial number string is assigned directly, and the status list is cloned through its
        ''' Copy so the two objects do not share it.
        ''' </summary>
        Public Function Copy() As CEnableFunctionInfo
            Dim objInfo As New CEnableFunctionInfo
            With objInfo
                .DeviceSerialNumber = Me.DeviceSerialNumber
                .FunctionStatusList = Me.FunctionStatusList.Copy
            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' Serial numbers are compared with ordinal, case-sensitive String.Equals before the
        ''' function list is compared.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CEnableFunctionInfo) As Boolean
            With objInfo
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

    ''' <summary>
    ''' Variant that holds one CFunctionBitStatus object in place of a list of CFunctionStatus
    ''' entries, serialized as type "EnableFunctionInfo2".
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute( _
  TypeName:="EnableFunctionInfo2" _
    )> _
    Public Class CEnableFunctionInfo2
#Region "Property's"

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

        ''' <summary>
        ''' Created at declaration, like the serial number default, so a new instance can be copied
        ''' and compared at once.
        ''' </summary>
        Private myFunctionBitStatus As New EnableFunctionInfo.CFunctionBitStatus

        Public Property FunctionBitStatus() As EnableFunctionInfo.CFunctionBitStatus
            Get
                Return myFunctionBitStatus
            End Get
            Set(ByVal value As EnableFunctionInfo.CFunctionBitStatus)
                myFunctionBitStatus = value
            End Set
        End Property

#End Region

#Region "Function"
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Same pattern as CEnableFunctionInfo.Copy: the serial number is assigned, and the bit
        ''' status is cloned through its own Copy.
        ''' </summary>
        Public Function Copy() As CEnableFunctionInfo2
            Dim objInfo As New CEnableFunctionInfo2
            With objInfo
                .DeviceSerialNumber = Me.DeviceSerialNumber
                .FunctionBitStatus = Me.FunctionBitStatus.Copy
            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' The serial number must match exactly before the bit status object's Equals is called;
        ''' either mismatch returns False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CEnableFunctionInfo2) As Boolean
            With objInfo
                If Not (Me.DeviceSerialNumber.Equals(.DeviceSerialNumber)) Then
                    Return False
                End If

                If Not (Me.FunctionBitStatus.Equals(.FunctionBitStatus)) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region

    End Class

#End Region


End Namespace
