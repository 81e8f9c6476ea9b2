' Defines the admin status and storage data objects that XmlSerializer writes under the
' DataObjectV32.Device.AdminInfo namespaces. Each object is built from public read/write
' properties over private fields. Every class pairs a Copy, which builds a fresh instance property
' by property, with an Equals, which compares the same properties in order and returns False at
' the first difference. The storage types nest: CStorageInf holds a CStorage, whose CRamList holds
' CRam items, plus a CHardDiskList of CHardDisk items, and Copy and Equals on the outer type
' recurse through each level. CScannerStatus also turns its State text into an enum value and a
' display string.
Imports System.Xml.Serialization

Namespace AdminInfo.Status
	''' <summary>
	''' Class that defines the CSystemStatus
	''' </summary>
	''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV32.Device.AdminInfo.Status")> _
	Public Class CSystemStatus
		'Member variables for all properties in CDeviceSystemReadStatus
		Private myServiceMode As String = ""
		''' <summary>
		''' These fields, like myServiceMode above, start as empty strings rather than Nothing, so a
		''' newly created instance can be passed to Equals without a member call throwing, and two
		''' new instances compare equal.
		''' </summary>
		Private myAdminMode As String = ""
		Private myDeviceLock As String = ""
		Private myTwainLock As String = ""
		Private myProgramUpdate As String = ""
		Private myInterrupt As String = ""

		'----public properties
		Public Property ServiceMode() As String
			Get
				Return Me.myServiceMode
			End Get
			Set(ByVal value As String)
				Me.myServiceMode = value
			End Set
		End Property


		Public Property AdminMode() As String
			Get
				Return Me.myAdminMode
			End Get
			Set(ByVal value As String)
				Me.myAdminMode = value
			End Set
		End Property

		Public Property DeviceLock() As String
			Get
				Return Me.myDeviceLock
			End Get
			Set(ByVal value As String)
				Me.myDeviceLock = value
			End Set
		End Property

		Public Property TwainLock() As String
			Get
				Return Me.myTwainLock
			End Get
			Set(ByVal value As String)
				Me.myTwainLock = value
			End Set
		End Property

		Public Property ProgramUpdate() As String
			Get
				Return Me.myProgramUpdate
			End Get
			Set(ByVal value As String)
				Me.myProgramUpdate = value
			End Set
		End Property

		Public Property Interrupt() As String
			Get
				Return Me.myInterrupt
			End Get
			Set(ByVal value As String)
				Me.myInterrupt = value
			End Set
		End Property

		'-------------for Support Test-------------------------- 
		Public Function Copy() As CSystemStatus
			' Strings are immutable, so copying the references is enough: assigning a new value to
			' a property of the copy replaces that reference and leaves the original object
			' unchanged.
			Dim tmpObj As New CSystemStatus
			With tmpObj
				.ServiceMode = Me.ServiceMode
				.AdminMode = Me.AdminMode
				.DeviceLock = Me.DeviceLock
				.TwainLock = Me.TwainLock
				.ProgramUpdate = Me.ProgramUpdate
				.Interrupt = Me.Interrupt
			End With
			Return tmpObj
		End Function

		''' <summary>
		''' Compares the six properties with String.Equals, which is an ordinal, case-sensitive
		''' check, and stops at the first mismatch; for example AdminMode "On" against "on" returns
		''' False without looking at DeviceLock.
		''' </summary>
		Public Function Equals(ByVal objInfo As CSystemStatus) As Boolean
			' There is no Nothing check on the argument, so passing Nothing throws
			' NullReferenceException when .ServiceMode is read. A Nothing property on this
			' instance throws as well, while a Nothing property only on the argument just yields
			' False.
			With objInfo
				If Not Me.ServiceMode.Equals(.ServiceMode) Then Return False
				If Not Me.AdminMode.Equals(.AdminMode) Then Return False
				If Not Me.DeviceLock.Equals(.DeviceLock) Then Return False
				If Not Me.TwainLock.Equals(.TwainLock) Then Return False
				If Not Me.ProgramUpdate.Equals(.ProgramUpdate) Then Return False
				If Not Me.Interrupt.Equals(.Interrupt) Then Return False
			End With
			Return True
		End Function

	End Class

	''' <summary>
	''' Temporary Rescue information (customize)
	''' </summary>
	''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV32.Device.AdminInfo.Status")> _
	Public Class CTemporaryRescue

		''' <summary>
		''' Private myVariables
		''' </summary>
		''' <remarks></remarks>
		Private myTray1 As String = ""
		''' <summary>
		''' Like myTray1 above, every field defaults to an empty string so that Copy and Equals work
		''' on an instance whose properties were never set.
		''' </summary>
		Private myTray2 As String = ""
		Private myTray3 As String = ""
		Private myTray4 As String = ""
		Private myLct As String = ""
		Private myIrEdh As String = ""
		Private myManualTray As String = ""
		Private myYMCUnit As String = ""
		Private myAdf As String = ""
		Private myHdd As String = ""
		Private myPaperInputTray As String = ""
		Private myPunch As String = ""
		Private myPZFolder As String = ""
		Private myFolder As String = ""
		Private myFax As String = ""
		Private myNetwork As String = ""
		Private myParallel As String = ""
		Private myUsb As String = ""

		''' <summary>
		''' Public Properties
		''' </summary>
		''' <remarks></remarks>
		Public Property Tray1() As String
			Get
				Return myTray1
			End Get
			Set(ByVal Value As String)
				myTray1 = Value
			End Set
		End Property

		Public Property Tray2() As String
			Get
				Return myTray2
			End Get
			Set(ByVal Value As String)
				myTray2 = Value
			End Set
		End Property

		Public Property Tray3() As String
			Get
				Return myTray3
			End Get
			Set(ByVal Value As String)
				myTray3 = Value
			End Set
		End Property

		Public Property Tray4() As String
			Get
				Return myTray4
			End Get
			Set(ByVal Value As String)
				myTray4 = Value
			End Set
		End Property

		Public Property Lct() As String
			Get
				Return myLct
			End Get
			Set(ByVal Value As String)
				myLct = Value
			End Set
		End Property

		Public Property IrEdh() As String
			Get
				Return myIrEdh
			End Get
			Set(ByVal Value As String)
				myIrEdh = Value
			End Set
		End Property

		Public Property ManualTray() As String
			Get
				Return myManualTray
			End Get
			Set(ByVal Value As String)
				myManualTray = Value
			End Set
		End Property

		Public Property YMCUnit() As String
			Get
				Return myYMCUnit
			End Get
			Set(ByVal Value As String)
				myYMCUnit = Value
			End Set
		End Property

		Public Property Adf() As String
			Get
				Return myAdf
			End Get
			Set(ByVal Value As String)
				myAdf = Value
			End Set
		End Property

		Public Property Hdd() As String
			Get
				Return myHdd
			End Get
			Set(ByVal Value As String)
				myHdd = Value
			End Set
		End Property

		Public Property PaperInputTray() As String
			Get
				Return myPaperInputTray
			End Get
			Set(ByVal Value As String)
				myPaperInputTray = Value
			End Set
		End Property

		Public Property Punch() As String
			Get
				Return myPunch
			End Get
			Set(ByVal Value As String)
				myPunch = Value
			End Set
		End Property

		Public Property PZFolder() As String
			Get
				Return myPZFolder
			End Get
			Set(ByVal Value As String)
				myPZFolder = Value
			End Set
		End Property

		Public Property Folder() As String
			Get
				Return myFolder
			End Get
			Set(ByVal Value As String)
				myFolder = Value
			End Set
		End Property

		Public Property Fax() As String
			Get
				Return myFax
			End Get
			Set(ByVal Value As String)
				myFax = Value
			End Set
		End Property

		Public Property Network() As String
			Get
				Return myNetwork
			End Get
			Set(ByVal Value As String)
				myNetwork = Value
			End Set
		End Property

		Public Property Parallel() As String
			Get
				Return myParallel
			End Get
			Set(ByVal Value As String)
				myParallel = Value
			End Set
		End Property

		Public Property Usb() As String
			Get
				Return myUsb
			End Get
			Set(ByVal Value As String)
				myUsb = Value
			End Set
		End Property

		Public Function Copy() As CTemporaryRescue
			' Copy and Equals each list all eighteen properties by hand. A property added to the
			' class must be added to both, or copies will drop it and comparisons will ignore it.
			Dim tmpInfo As New CTemporaryRescue
			With tmpInfo
				.Tray1 = Me.Tray1
				.Tray2 = Me.Tray2
				.Tray3 = Me.Tray3
				.Tray4 = Me.Tray4
				.Lct = Me.Lct
				.IrEdh = Me.IrEdh
				.ManualTray = Me.ManualTray
				.YMCUnit = Me.YMCUnit
				.Adf = Me.Adf
				.Hdd = Me.Hdd
				.PaperInputTray = Me.PaperInputTray
				.Punch = Me.Punch
				.PZFolder = Me.PZFolder
				.Folder = Me.Folder
				.Fax = Me.Fax
				.Network = Me.Network
				.Parallel = Me.Parallel
				.Usb = Me.Usb
			End With
			Return tmpInfo
		End Function

		''' <summary>
		''' Uses the same ordinal, first-mismatch comparison as CSystemStatus.Equals, and a Nothing
		''' argument throws in the same way, here at the read of .Tray1.
		''' </summary>
		Public Function Equals(ByVal objInfo As CTemporaryRescue) As Boolean
			With objInfo
				If Not Me.Tray1.Equals(.Tray1) Then Return False
				If Not Me.Tray2.Equals(.Tray2) Then Return False
				If Not Me.Tray3.Equals(.Tray3) Then Return False
				If Not Me.Tray4.Equals(.Tray4) Then Return False
				If Not Me.Lct.Equals(.Lct) Then Return False
				If Not Me.IrEdh.Equals(.IrEdh) Then Return False
				If Not Me.ManualTray.Equals(.ManualTray) Then Return False
				If Not Me.YMCUnit.Equals(.YMCUnit) Then Return False
				If Not Me.Adf.Equals(.Adf) Then Return False
				If Not Me.Hdd.Equals(.Hdd) Then Return False
				If Not Me.PaperInputTray.Equals(.PaperInputTray) Then Return False
				If Not Me.Punch.Equals(.Punch) Then Return False
				If Not Me.PZFolder.Equals(.PZFolder) Then Return False
				If Not Me.Folder.Equals(.Folder) Then Return False
				If Not Me.Fax.Equals(.Fax) Then Return False
				If Not Me.Network.Equals(.Network) Then Return False
				If Not Me.Parallel.Equals(.Parallel) Then Return False
				If Not Me.Usb.Equals(.Usb) Then Return False
			End With
			Return True
		End Function

	End Class

	''' <summary>
	''' Class that defines CDeviceScannerStatus
	''' </summary>
	''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV32.Device.AdminInfo.Status")> _
	Public Class CScannerStatus
#Region "Private Variables"
		'private variables for all properties
		Private myState As String = ""
		''' <summary>
		''' The four fields start empty, so StatusByEnum reports Unknown and Equals works on an
		''' instance that has not been filled in.
		''' </summary>
		Private myDetail As String = ""
    Private myErrorCode As String = ""
    Private myDescription As String = ""
#End Region

#Region "Properties"
		Public Property State() As String
			Get
				Return Me.myState
			End Get
			Set(ByVal value As String)
				Me.myState = value
			End Set
		End Property

		Public Property Detail() As String
			Get
				Return Me.myDetail
			End Get
			Set(ByVal value As String)
				Me.myDetail = value
			End Set
    End Property

    Public Property ErrorCode() As String
      Get
        Return Me.myErrorCode
      End Get
      Set(ByVal value As String)
        Me.myErrorCode = value
      End Set
    End Property

    Public Property Description() As String
      Get
        Return Me.myDescription
      End Get
      Set(ByVal value As String)
        Me.myDescription = value
      End Set
    End Property

#End Region

#Region "Method"
		''' <summary>
		''' Copy current object to return a new CDeviceScannerStatus Object
		''' </summary>
		''' <returns>CDeviceScannerStatus Object</returns>
		''' <remarks></remarks>
		Public Function Copy() As CScannerStatus
			' Copies all four properties, including ErrorCode and Description, so a copy compares
			' equal to its source under Equals.
			Dim tmpObj As New CScannerStatus()
			With tmpObj
				.State = Me.State
				.Detail = Me.Detail
        .ErrorCode = Me.ErrorCode
        .Description = Me.Description
			End With
			Return tmpObj
		End Function
		''' <summary>
		''' Compare data which belong to current object with data of other object
		''' </summary>
		''' <param name="objInfo"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CScannerStatus) As Boolean
			' All four properties take part in the comparison, so two scanner states that differ
			' only in ErrorCode or Description are not equal.
			With objInfo
				If Not Me.State.Equals(.State) Then Return False
				If Not Me.Detail.Equals(.Detail) Then Return False
        If Not Me.ErrorCode.Equals(.ErrorCode) Then Return False
        If Not Me.Description.Equals(.Description) Then Return False
			End With
			Return True
		End Function
#End Region
		''' <summary>
		''' Support Web page
		''' </summary>
		''' <remarks></remarks>
		Public Enum EDeviceScannerStatus
			''' <summary>
			''' No values are assigned, so the members number from 0 in declaration order: Attention
			''' is 0 and Unknown is 7. Reordering them changes those integers for any code that
			''' stores or compares the numbers.
			''' </summary>
			Attention
			Caution
			Error1
			Error2
			Fatal
			NotReady
			Ready
			Unknown
		End Enum
		''' <summary>
		'''  Web page
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public ReadOnly Property StatusByEnum() As EDeviceScannerStatus
			Get
				' OrElse short-circuits, so Equals is never called on a Nothing state. Both
				' Nothing and an empty string map to Unknown before the Select runs.
				If myState Is Nothing OrElse myState.Equals("") Then
					Return EDeviceScannerStatus.Unknown
				End If
				' Only the seven listed names map to their members. Any other text, including the
				' literal "Unknown", falls to Case Else and also yields Unknown.
				Select Case myState
					Case "Attention"
						Return EDeviceScannerStatus.Attention
					Case "Caution"
						Return EDeviceScannerStatus.Caution
					Case "Error1"
						Return EDeviceScannerStatus.Error1
					Case "Error2"
						Return EDeviceScannerStatus.Error2
					Case "Fatal"
						Return EDeviceScannerStatus.Fatal
					Case "NotReady"
						Return EDeviceScannerStatus.NotReady
					Case "Ready"
						Return EDeviceScannerStatus.Ready
					Case Else
						Return EDeviceScannerStatus.Unknown
				End Select
			End Get
		End Property
		Public Function GetStatusDisplayString() As String
			' Only a Ready state is shown bare. Every other result, Unknown included, gets the
			' detail in parentheses, so State "Error1" with Detail "Paper" gives "Error1(Paper)",
			' and empty State and Detail give "()".
			If StatusByEnum = EDeviceScannerStatus.Ready Then
				Return State
			Else
				Return State + "(" + Detail + ")"
			End If
		End Function
	End Class


End Namespace

Namespace AdminInfo.Storage
    ''' <summary>
    ''' The RAM list is created with New, so RamList is not Nothing on a fresh instance and Copy and
    ''' Equals can call through it directly.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV32.Device.AdminInfo.Storage")> _
    Public Class CStorage

        'Member variables for all properties in CStorage
        Private myRamList As New CRamList

        'public properties
        Public Property RamList() As CRamList
            Get
                Return Me.myRamList
            End Get
            Set(ByVal value As CRamList)
                Me.myRamList = value
            End Set
        End Property

        Public Function Copy() As CStorage
            Dim tmpObj As New CStorage
            With tmpObj
                ' RamList.Copy builds a new list of new CRam objects, so the copy shares no list
                ' or item with the source. A Nothing RamList on this instance throws here.
                .RamList = Me.RamList.Copy()
            End With
            Return tmpObj
        End Function

        Public Function Equals(ByVal objInfo As CStorage) As Boolean
            With objInfo
                ' Delegates to CRamList.Equals, which returns False for a Nothing list on the
                ' argument. A Nothing objInfo itself throws when .RamList is read.
                If Not Me.RamList.Equals(.RamList) Then Return False
            End With
            Return True
        End Function

    End Class

    <XmlType(Namespace:="DataObjectV32.Device.AdminInfo.Storage")> _
    Public Class CRam
        'Member variables for all properties in CRam
        Private myStorageType As String = ""
        ''' <summary>
        ''' Size and Used are kept as text, so Equals compares them as strings rather than numbers;
        ''' "512" and "0512" are unequal.
        ''' </summary>
        Private mySize As String = ""
        Private myUsed As String = ""

        'public properties
        Public Property StorageType() As String
            Get
                Return Me.myStorageType
            End Get
            Set(ByVal value As String)
                Me.myStorageType = value
            End Set
        End Property

        Public Property Size() As String
            Get
                Return Me.mySize
            End Get
            Set(ByVal value As String)
                Me.mySize = value
            End Set
        End Property

        Public Property Used() As String
            Get
                Return Me.myUsed
            End Get
            Set(ByVal value As String)
                Me.myUsed = value
            End Set
        End Property

        Public Function Copy() As CRam

            ' Fresh instance with the three string properties assigned, giving an independent copy
            ' for the same reason as the status classes.
            Dim tmpObj As New CRam
            With tmpObj
                .StorageType = Me.StorageType
                .Size = Me.Size
                .Used = Me.Used
            End With
            Return tmpObj

        End Function

        ''' <summary>
        ''' Checks StorageType first, then Size, then Used, returning False at the first ordinal
        ''' mismatch. A Nothing argument throws at .StorageType.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CRam) As Boolean
            With objInfo
                If Not Me.StorageType.Equals(.StorageType) Then Return False
                If Not Me.Size.Equals(.Size) Then Return False
                If Not Me.Used.Equals(.Used) Then Return False
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' CollectionBase keeps an untyped inner list, and these members expose it with CRam-typed
    ''' signatures. The typed Add and the Integer-indexed default Item are what XmlSerializer uses
    ''' to read and fill it as a sequence of CRam.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV32.Device.AdminInfo.Storage")> _
    Public Class CRamList : Inherits System.Collections.CollectionBase

        Public Function Add(ByVal value As CRam) As Integer
            Return (MyBase.List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CRam) As Integer
            Return (MyBase.List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CRam)
            MyBase.List.Insert(index, CType(value, CRam))
        End Sub

        Public Sub Remove(ByVal value As CRam)
            MyBase.List.Remove(CType(value, CRam))
        End Sub

        Public Function Contains(ByVal value As CRam) As Boolean
            Return (MyBase.List.Contains(value))
        End Function

        Default Public Property Item(ByVal index As Integer) As CRam
            Get
                ' The inner list hands back Object. The cast succeeds for items added through the
                ' typed members above, but it would throw InvalidCastException for an item of
                ' another type added through the IList interface that CollectionBase also exposes.
                Return CType(MyBase.List.Item(index), CRam)
            End Get
            Set(ByVal Value As CRam)
                MyBase.List.Item(index) = Value
            End Set
        End Property

        Public Function Copy() As CRamList

            Dim tmpObj As New CRamList
            Dim i As Integer

            ' Each element is copied through CRam.Copy, so the new list holds separate objects in
            ' the same order. An empty list skips the loop and returns an empty list, while a
            ' Nothing element throws here.
            For i = 0 To Me.Count - 1
                tmpObj.Add(Me.Item(i).Copy())
            Next

            Return tmpObj

        End Function

        Public Function Equals(ByVal objInfo As CRamList) As Boolean

            ' A Nothing argument is answered with False instead of throwing, unlike the item-level
            ' Equals methods.
            If objInfo Is Nothing Then Return False
            ' Different lengths end the check before any element is compared; for example a list
            ' of 2 against a list of 3 returns False at once.
            If Not objInfo.Count = Me.Count Then Return False
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Elements are matched by position, so order matters: [A, B] against [B, A] fails
                ' at index 0 even though both lists hold the same items. The argument's element is
                ' the receiver here, so a Nothing element in objInfo throws.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next
            Return True
        End Function

    End Class

    <XmlType(Namespace:="DataObjectV32.Device.AdminInfo.Storage")> _
    Public Class CHardDisk

        'Member variables for all properties in CHardDisk
        Private myName As String = ""
        ''' <summary>
        ''' Empty-string defaults let Copy and Equals run on a disk entry whose Name, Size or Used
        ''' was never set.
        ''' </summary>
        Private mySize As String = ""
        Private myUsed As String = ""

        'public properties
        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal value As String)
                Me.myName = value
            End Set
        End Property

        Public Property Size() As String
            Get
                Return Me.mySize
            End Get
            Set(ByVal value As String)
                Me.mySize = value
            End Set
        End Property

        Public Property Used() As String
            Get
                Return Me.myUsed
            End Get
            Set(ByVal value As String)
                Me.myUsed = value
            End Set
        End Property

        Public Function Copy() As CHardDisk

            ' Builds a new instance with Name, Size and Used assigned, independent of the source.
            Dim tmpObj As New CHardDisk
            With tmpObj
                .Name = Me.Name
                .Size = Me.Size
                .Used = Me.Used
            End With
            Return tmpObj

        End Function

        ''' <summary>
        ''' Compares Name, then Size, then Used as ordinal strings and stops at the first mismatch.
        ''' A Nothing argument throws when .Name is read.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CHardDisk) As Boolean
            With objInfo
                If Not Me.Name.Equals(.Name) Then Return False
                If Not Me.Size.Equals(.Size) Then Return False
                If Not Me.Used.Equals(.Used) Then Return False
            End With
            Return True

        End Function

    End Class

    ''' <summary>
    ''' Typed CollectionBase wrapper built the same way as CRamList, so XmlSerializer treats it as a
    ''' sequence of CHardDisk.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV32.Device.AdminInfo.Storage")> _
    Public Class CHardDiskList : Inherits System.Collections.CollectionBase

        Public Function Add(ByVal value As CHardDisk) As Integer
            Return (MyBase.List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CHardDisk) As Integer
            Return (MyBase.List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CHardDisk)
            MyBase.List.Insert(index, CType(value, CHardDisk))
        End Sub

        Public Sub Remove(ByVal value As CHardDisk)
            MyBase.List.Remove(CType(value, CHardDisk))
        End Sub

        Public Function Contains(ByVal value As CHardDisk) As Boolean
            Return (MyBase.List.Contains(value))
        End Function

        Default Public Property Item(ByVal index As Integer) As CHardDisk
            Get
                Return CType(MyBase.List.Item(index), CHardDisk)
            End Get
            Set(ByVal Value As CHardDisk)
                MyBase.List.Item(index) = Value
            End Set
        End Property

#Region " Copy object and comparing "
        Public Function Copy() As CHardDiskList
            Dim tmpObj As New CHardDiskList
            Dim i As Integer
            ' Positional deep copy through CHardDisk.Copy. An empty list yields an empty copy, and
            ' a Nothing element throws.
            For i = 0 To Me.Count - 1
                tmpObj.Add(Me.Item(i).Copy())
            Next
            Return tmpObj
        End Function
        Public Function Equals(ByVal objInfo As CHardDiskList) As Boolean
            ' Same rules as CRamList.Equals: Nothing gives False, a length difference gives False,
            ' then the elements are compared in order by position.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next
            Return True
        End Function
#End Region
    End Class
    ''' <summary>
    ''' Storage infomation for specific all devices
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV32.Device.AdminInfo.Storage")> _
    Public Class CStorageInf
        'member variables for CStorgeInf (HarDisk  RAM)
        Private myStorage As New CStorage
        ''' <summary>
        ''' Both parts are created with New, so Copy and Equals can call into Storage and
        ''' HardDiskList on an instance that was never populated.
        ''' </summary>
        Private myHardDiskList As New CHardDiskList
        'public properties

        Public Property Storage() As CStorage
            Get
                Return myStorage
            End Get
            Set(ByVal Value As CStorage)
                myStorage = Value
            End Set
        End Property
        Public Property HardDiskList() As CHardDiskList
            Get
                Return myHardDiskList
            End Get
            Set(ByVal Value As CHardDiskList)
                myHardDiskList = Value
            End Set
        End Property
        'methods 
        'copy stroage inf object (HarDisk RAM)
        Function Copy() As CStorageInf
            ' Storage.Copy and HardDiskList.Copy each build new nested objects, so the result
            ' shares no list or item with this instance.
            Dim tmpCStorageInf As New CStorageInf
            With tmpCStorageInf
                .Storage = Me.Storage.Copy
                .HardDiskList = Me.HardDiskList.Copy
            End With
            Return tmpCStorageInf
        End Function
        Function Equals(ByVal objInfo As CStorageInf) As Boolean
            With objInfo
                ' RAM is compared before the hard disk list, so a RAM mismatch returns False
                ' without walking the disks. A Nothing objInfo throws when .Storage is read.
                If Not (Me.Storage.Equals(.Storage)) Then Return False   'Ram
                If Not (Me.HardDiskList.Equals(.HardDiskList)) Then Return False   '硬盘
                Return True
            End With
        End Function
    End Class
End Namespace
