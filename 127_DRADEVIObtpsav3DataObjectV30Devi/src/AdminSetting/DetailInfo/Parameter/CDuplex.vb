' Holds device detail settings as plain data objects for XML serialization: duplex, disk and
' memory units, input units with their trays, output units with their finishing options, PDL
' entries and report-print names. Every scalar value is a string property backed by a private
' field, and composite parts are nested objects: a tray carries a paper size and a current level,
' an input unit carries a tray collection, and an output unit carries an output-function set. Each
' class offers Copy, which builds a new instance field by field and calls Copy on nested objects,
' and a typed Equals, which compares the same fields in the same order and stops at the first
' mismatch. The collection classes wrap CollectionBase with typed members so XmlSerializer can
' read and write their items. Their Copy and Equals walk the items by index, using each item's own
' Copy and Equals, so the nested classes must keep those methods complete for the outer ones to be
' correct.
Option Strict On
Option Explicit On

Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' 陛僒僀僘㘃榑閡関暣儊僭儖僐儗僋僔儑儞偺僨乕僞逳
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CDuplex
        ''' <summary>
        ''' Both fields start as empty strings rather than Nothing, so Equals can call String.Equals
        ''' on them for a freshly built object; if either property is set to Nothing, a later Equals
        ''' on this object throws NullReferenceException.
        ''' </summary>
        Private myInstalled As String = ""
        Private myType As String = ""

        Public Property Installed() As String
            Get
                Return myInstalled
            End Get
            Set(ByVal Value As String)
                myInstalled = Value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        ''' <summary>
        ''' 僐僺乕徣偟偰曉偡
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDuplex
            ' Strings are immutable, so copying the references is enough: no later assignment to
            ' this object's properties can change the copy.
            Dim tmpObj As New CDuplex
            With tmpObj
                .Installed = Me.Installed
                .Type = Me.Type
            End With
            Return tmpObj
        End Function

        ''' <summary>
        ''' 摨偠僐儞僥儞僣偐偳偆偐傪斾妑偡傞
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CDuplex) As Boolean
            ' objInfo must not be Nothing, because the With block reads its properties with no
            ' check, unlike the collection Equals methods further down. This method is declared
            ' without Overloads, so it hides Object.Equals by name when called through CDuplex;
            ' code that holds the object as Object, such as the collection lookups, still gets
            ' reference equality.
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so Installed "True" against "true"
                ' makes the two objects unequal.
                If Me.Installed.Equals(.Installed) = False Then Return False
                If Me.Type.Equals(.Type) = False Then Return False
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' 僴乕僪僨傿僗僋儐僯僢僩
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CHdd
        ''' <summary>
        ''' Installed and Capacity are stored as raw text; the IsInstalled property further down
        ''' reads and writes the same myInstalled field as a Boolean.
        ''' </summary>
        Private myInstalled As String = ""
        Private myCapacity As String = ""

        ''' <summary>
        ''' 僴乕僪僨傿僗僋師暘僐僐偗傞偺偐
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Installed() As String
            Get
                Return myInstalled
            End Get
            Set(ByVal Value As String)
                myInstalled = Value
            End Set
        End Property

        ''' <summary>
        ''' 梋検梫Value,未取得時には""
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Capacity() As String
            Get
                Return myCapacity
            End Get
            Set(ByVal Value As String)
                myCapacity = Value
            End Set
        End Property

        ''' <summary>
        ''' 僐僐偵梌偵僐僺乕
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CHdd
            ' Only the two string fields exist, so copying them detaches the result fully;
            ' IsInstalled needs no copying because it has no field of its own.
            Dim tmpObj As New CHdd
            With tmpObj
                .Installed = Me.Installed
                .Capacity = Me.Capacity
            End With
            Return tmpObj
        End Function

        ''' <summary>
        ''' 摨偠偐偳偆偐斾妑
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CHdd) As Boolean
            ' Installed is compared as text, not as a Boolean, so IsInstalled can be True on both
            ' sides while Equals returns False, for example Installed "True" against "1", since
            ' CBool turns both into True.
            With objInfo
                If Me.Installed.Equals(.Installed) = False Then Return False
                If Me.Capacity.Equals(.Capacity) = False Then Return False
            End With
            Return True
        End Function
        ''' <summary>
        ''' 僴乕僪僨傿僗僋偺桳柍傪昞偡 True:桳,False:柍
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsInstalled() As Boolean
            Get
                ' CBool parses the stored text: "True" or "False" in any letter case, or a number,
                ' where 0 gives False and any other number gives True. Text that CBool cannot
                ' convert throws InvalidCastException, so Installed must already hold such text
                ' before this getter is read.
                Return CBool(myInstalled)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr(True) stores "True" and CStr(False) stores "False", so the serialized
                ' Installed property carries the value; the XmlIgnore attribute keeps this Boolean
                ' view out of the XML, so nothing is written twice.
                myInstalled = CStr(Value)
            End Set
        End Property
    End Class

    ''' <summary>
    ''' 擖椡儏僯僢僩
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CInputUnit
        ''' <summary>
        ''' Starts as an empty collection so TrayList is not Nothing on a new object; Copy and
        ''' Equals call into it directly and throw NullReferenceException if Nothing is assigned
        ''' through the setter.
        ''' </summary>
        Private myTrayList As New CTrayCollection

        ''' <summary>
        ''' 擖椡僩儗僀儕僗僩
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrayList() As CTrayCollection
            Get
                Return myTrayList
            End Get
            Set(ByVal Value As CTrayCollection)
                myTrayList = Value
            End Set
        End Property

        ''' <summary>
        ''' 僐僐偵梌偵僐僺乕
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CInputUnit
            Dim tmpObj As New CInputUnit
            With tmpObj
                ' CTrayCollection.Copy copies every tray through CTray.Copy, so the new unit
                ' shares no tray objects with this one.
                .TrayList = Me.TrayList.Copy
            End With
            Return tmpObj
        End Function

        ''' <summary>
        ''' 摨偠偐偳偆偐斾妑
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CInputUnit) As Boolean
            With objInfo
                ' CTrayCollection.Equals compares the trays pairwise by position, so the same
                ' trays held in a different order make two input units unequal.
                If Me.TrayList.Equals(.TrayList) = False Then Return False
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' 儊儌儕儐僯僢僩
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CMemory
        ''' <summary>
        ''' Same shape as the disk unit's fields, but this class has no Boolean view of Installed;
        ''' the value stays plain text.
        ''' </summary>
        Private myInstalled As String = ""
        Private myCapacity As String = ""

        ''' <summary>
        ''' 師暘儊儌儕
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Installed() As String
            Get
                Return myInstalled
            End Get
            Set(ByVal Value As String)
                myInstalled = Value
            End Set
        End Property

        Public Property Capacity() As String
            Get
                Return myCapacity
            End Get
            Set(ByVal Value As String)
                myCapacity = Value
            End Set
        End Property

        ''' <summary>
        ''' 僐僶乕僀
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CMemory
            ' Both values are immutable strings, so this property-by-property copy leaves nothing
            ' shared that could change later.
            Dim tmpObj As New CMemory
            With tmpObj
                .Installed = Me.Installed
                .Capacity = Me.Capacity
            End With
            Return tmpObj
        End Function

        ''' <summary>
        ''' 斾妑
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CMemory) As Boolean
            With objInfo
                ' objInfo must not be Nothing; the comparison is ordinal, and Capacity is only
                ' checked once Installed matches.
                If Me.Installed.Equals(.Installed) = False Then Return False
                If Me.Capacity.Equals(.Capacity) = False Then Return False
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' 弌椡婡擻儏僯僢僩僼傿乕僠儍乕儕僗僩
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class COutputFunction
        ''' <summary>
        ''' Each finishing option is a separate string field with a matching property. Copy and
        ''' Equals list all 21 by hand, so a new option must be added to both, or copies will drop
        ''' it and Equals will ignore it.
        ''' </summary>
        Private myShift As String = ""
        Private myMailBin As String = ""
        Private myCornerStaple As String = ""
        Private mySideStaple As String = ""
        Private myCenterStaple As String = ""
        Private myPunch2Point As String = ""
        Private myPunch3Point As String = ""
        Private myPunch4Point As String = ""
        Private myCenterFold As String = ""
        Private myMultiCenterFold As String = ""
        Private myZFold As String = ""
        Private myZigzagFold As String = ""
        Private myLetterFold As String = ""
        Private myMultiLetterFold As String = ""
        Private myDoubleParallelFold As String = ""
        Private myMagazineFolding As String = ""
        Private myGateFold As String = ""
        Private mySaddleStich As String = ""
        Private myPerfectBinding As String = ""
        Private myCoverInsert As String = ""
        Private myTrimming As String = ""

        Public Property Shift() As String
            Get
                Return myShift
            End Get
            Set(ByVal Value As String)
                myShift = Value
            End Set
        End Property

        Public Property MailBin() As String
            Get
                Return myMailBin
            End Get
            Set(ByVal Value As String)
                myMailBin = Value
            End Set
        End Property

        Public Property CornerStaple() As String
            Get
                Return myCornerStaple
            End Get
            Set(ByVal Value As String)
                myCornerStaple = Value
            End Set
        End Property
        Public Property SideStaple() As String
            Get
                Return mySideStaple
            End Get
            Set(ByVal Value As String)
                mySideStaple = Value
            End Set
        End Property

        Public Property CenterStaple() As String
            Get
                Return myCenterStaple
            End Get
            Set(ByVal Value As String)
                myCenterStaple = Value
            End Set
        End Property

        Public Property Punch2Point() As String
            Get
                Return myPunch2Point
            End Get
            Set(ByVal Value As String)
                myPunch2Point = Value
            End Set
        End Property
        Public Property Punch3Point() As String
            Get
                Return myPunch3Point
            End Get
            Set(ByVal Value As String)
                myPunch3Point = Value
            End Set
        End Property
        Public Property Punch4Point() As String
            Get
                Return myPunch4Point
            End Get
            Set(ByVal Value As String)
                myPunch4Point = Value
            End Set
        End Property
        Public Property CenterFold() As String
            Get
                Return myCenterFold
            End Get
            Set(ByVal Value As String)
                myCenterFold = Value
            End Set
        End Property
        Public Property MultiCenterFold() As String
            Get
                Return myMultiCenterFold
            End Get
            Set(ByVal Value As String)
                myMultiCenterFold = Value
            End Set
        End Property
        Public Property ZFold() As String
            Get
                Return myZFold
            End Get
            Set(ByVal Value As String)
                myZFold = Value
            End Set
        End Property
        Public Property ZigzagFold() As String
            Get
                Return myZigzagFold
            End Get
            Set(ByVal Value As String)
                myZigzagFold = Value
            End Set
        End Property
        Public Property LetterFold() As String
            Get
                Return myLetterFold
            End Get
            Set(ByVal Value As String)
                myLetterFold = Value
            End Set
        End Property
        Public Property MultiLetterFold() As String
            Get
                Return myMultiLetterFold
            End Get
            Set(ByVal Value As String)
                myMultiLetterFold = Value
            End Set
        End Property
        Public Property DoubleParallelFold() As String
            Get
                Return myDoubleParallelFold
            End Get
            Set(ByVal Value As String)
                myDoubleParallelFold = Value
            End Set
        End Property
        Public Property MagazineFolding() As String
            Get
                Return myMagazineFolding
            End Get
            Set(ByVal Value As String)
                myMagazineFolding = Value
            End Set
        End Property
        Public Property GateFold() As String
            Get
                Return myGateFold
            End Get
            Set(ByVal Value As String)
                myGateFold = Value
            End Set
        End Property
        Public Property SaddleStich() As String
            Get
                Return mySaddleStich
            End Get
            Set(ByVal Value As String)
                mySaddleStich = Value
            End Set
        End Property
        Public Property PerfectBinding() As String
            Get
                Return myPerfectBinding
            End Get
            Set(ByVal Value As String)
                myPerfectBinding = Value
            End Set
        End Property
        Public Property CoverInsert() As String
            Get
                Return myCoverInsert
            End Get
            Set(ByVal Value As String)
                myCoverInsert = Value
            End Set
        End Property
        Public Property Trimming() As String
            Get
                Return myTrimming
            End Get
            Set(ByVal Value As String)
                myTrimming = Value
            End Set
        End Property


        ''' <summary>
        ''' 僐僺乕偟偰曉偡
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As COutputFunction
            Dim tmpObj As New COutputFunction
            With tmpObj
                ' Assignments follow the field declaration order; none of the 21 values is a
                ' nested object, so this copy shares nothing mutable with the source.
                .Shift = Me.Shift
                .MailBin = Me.MailBin
                .CornerStaple = Me.CornerStaple
                .SideStaple = Me.SideStaple
                .CenterStaple = Me.CenterStaple
                .Punch2Point = Me.Punch2Point
                .Punch3Point = Me.Punch3Point
                .Punch4Point = Me.Punch4Point
                .CenterFold = Me.CenterFold
                .MultiCenterFold = Me.MultiCenterFold
                .ZFold = Me.ZFold
                .ZigzagFold = Me.ZigzagFold
                .LetterFold = Me.LetterFold
                .MultiLetterFold = Me.MultiLetterFold
                .DoubleParallelFold = Me.DoubleParallelFold
                .MagazineFolding = Me.MagazineFolding
                .GateFold = Me.GateFold
                .SaddleStich = Me.SaddleStich
                .PerfectBinding = Me.PerfectBinding
                .CoverInsert = Me.CoverInsert
                .Trimming = Me.Trimming
            End With
            Return tmpObj
        End Function

        ''' <summary>
        ''' 摨偠偵傾儞僟乕儔僀儞偐偳偆偐
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As COutputFunction) As Boolean
            With objInfo
                ' Checks run from top to bottom and return False at the first option whose text
                ' differs: two objects that differ only in Trimming pass the 20 earlier checks and
                ' fail on the last one.
                If Me.Shift.Equals(.Shift) = False Then Return False
                If Me.MailBin.Equals(.MailBin) = False Then Return False
                If Me.CornerStaple.Equals(.CornerStaple) = False Then Return False
                If Me.SideStaple.Equals(.SideStaple) = False Then Return False
                If Me.CenterStaple.Equals(.CenterStaple) = False Then Return False
                If Me.Punch2Point.Equals(.Punch2Point) = False Then Return False
                If Me.Punch3Point.Equals(.Punch3Point) = False Then Return False
                If Me.Punch4Point.Equals(.Punch4Point) = False Then Return False
                If Me.CenterFold.Equals(.CenterFold) = False Then Return False
                If Me.MultiCenterFold.Equals(.MultiCenterFold) = False Then Return False
                If Me.ZFold.Equals(.ZFold) = False Then Return False
                If Me.ZigzagFold.Equals(.ZigzagFold) = False Then Return False
                If Me.LetterFold.Equals(.LetterFold) = False Then Return False
                If Me.MultiLetterFold.Equals(.MultiLetterFold) = False Then Return False
                If Me.DoubleParallelFold.Equals(.DoubleParallelFold) = False Then Return False
                If Me.MagazineFolding.Equals(.MagazineFolding) = False Then Return False
                If Me.GateFold.Equals(.GateFold) = False Then Return False
                If Me.SaddleStich.Equals(.SaddleStich) = False Then Return False
                If Me.PerfectBinding.Equals(.PerfectBinding) = False Then Return False
                If Me.CoverInsert.Equals(.CoverInsert) = False Then Return False
                If Me.Trimming.Equals(.Trimming) = False Then Return False
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' 弌椡婡擻儏僯僢僩
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class COutputUnit
        ''' <summary>
        ''' myOutputFunction starts as a new COutputFunction, so OutputFunction is not Nothing until
        ''' a caller assigns Nothing, which Copy and Equals would then dereference.
        ''' </summary>
        Private myName As String = ""
        Private myOutputFunction As New COutputFunction

        ''' <summary>
        ''' 儐僯僢僩柤徚乮HDD傎偐乯
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        ''' <summary>
        ''' 弌椡婡擻僼傿乕僠儍乕儕僗僩
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OutputFunction() As COutputFunction
            Get
                Return myOutputFunction
            End Get
            Set(ByVal Value As COutputFunction)
                myOutputFunction = Value
            End Set
        End Property


        ''' <summary>
        ''' 僐僺乕偟偰曉偡
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As COutputUnit
            Dim tmpObj As New COutputUnit
            With tmpObj
                .Name = Me.Name
                ' OutputFunction goes through its own Copy, so editing the copy's finishing
                ' options leaves this unit's options unchanged.
                .OutputFunction = Me.OutputFunction.Copy
            End With
            Return tmpObj
        End Function

        ''' <summary>
        ''' 斾妑
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As COutputUnit) As Boolean
            With objInfo
                ' Name is compared first; only when it matches does the comparison go on to all 21
                ' finishing options through COutputFunction.Equals.
                If Me.Name.Equals(.Name) = False Then Return False
                If Me.OutputFunction.Equals(.OutputFunction) = False Then Return False
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' PDL忣曬
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CPdlInfo
        ''' <summary>
        ''' All three values are strings with no nested objects, so Copy and Equals only have to
        ''' handle these three fields.
        ''' </summary>
        Private myPdlType As String = ""
        Private myVersion As String = ""
        Private myControllerInfo As String = ""

        ''' <summary>
        ''' PDL彆椶
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PdlType() As String
            Get
                Return myPdlType
            End Get
            Set(ByVal Value As String)
                myPdlType = Value
            End Set
        End Property

        ''' <summary>
        ''' 僶乕僕儑儞
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Version() As String
            Get
                Return myVersion
            End Get
            Set(ByVal Value As String)
                myVersion = Value
            End Set
        End Property

        ''' <summary>
        ''' 僐儞僩儘乕儔忣曬
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ControllerInfo() As String
            Get
                Return myControllerInfo
            End Get
            Set(ByVal Value As String)
                myControllerInfo = Value
            End Set
        End Property


        ''' <summary>
        ''' 僐僺乕偟曉偡
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPdlInfo
            ' Three string assignments give a copy with no shared mutable state.
            Dim tmpObj As New CPdlInfo
            With tmpObj
                .PdlType = Me.PdlType
                .Version = Me.Version
                .ControllerInfo = Me.ControllerInfo
            End With
            Return tmpObj
        End Function

        ''' <summary>
        ''' 斾妑
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPdlInfo) As Boolean
            With objInfo
                ' objInfo must not be Nothing; PdlType, Version and ControllerInfo must all match
                ' exactly, case included, for a True result.
                If Me.PdlType.Equals(.PdlType) = False Then Return False
                If Me.Version.Equals(.Version) = False Then Return False
                If Me.ControllerInfo.Equals(.ControllerInfo) = False Then Return False
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' PDL忣曬儕僗僩
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CPdlInfoCollection
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' A public Integer indexer and a public typed Add are what XmlSerializer uses to write and
        ''' rebuild a CollectionBase-derived list. The getter's CType succeeds for anything stored
        ''' through these typed members, because they accept only CPdlInfo.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CPdlInfo
            Get
                Return CType(List(index), CPdlInfo)
            End Get
            Set(ByVal value As CPdlInfo)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CPdlInfo) As Integer
            ' CollectionBase validation rejects Nothing with ArgumentNullException, so this list
            ' never holds a Nothing item; the return value is the new item's index, for example 0
            ' for the first Add and 1 for the second.
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CPdlInfo) As Integer
            ' IndexOf, Contains and Remove match through Object.Equals, which CPdlInfo does not
            ' override, so they find an item only by reference; a value-equal object made by Copy
            ' is not found.
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CPdlInfo)
            ' index may be anything from 0 to Count, where Count appends; any other value throws
            ' ArgumentOutOfRangeException.
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CPdlInfo)
            ' Removes the first item that is the same reference as value; a value not in the list
            ' makes CollectionBase throw ArgumentException rather than doing nothing.
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CPdlInfo) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Builds a new collection holding a copy of each item, in the same order; because Add
        ''' refuses Nothing, every item has a Copy method to call.
        ''' </summary>
        Shadows Function Copy() As CPdlInfoCollection
            Dim tmpObj As New CPdlInfoCollection
            For loopCount As Integer = 0 To Me.Count - 1 Step 1
                tmpObj.Add(Me.Item(loopCount).Copy)
            Next
            Return tmpObj
        End Function

        ''' <summary>
        ''' 斾妑
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPdlInfoCollection) As Boolean
            ' A Nothing argument gives False instead of an exception, and a count mismatch gives
            ' False before any item is read; two empty collections are equal.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For loopCount As Integer = 0 To Me.Count - 1 Step 1
                ' Items are compared by position with the argument's item's Equals, so [a, b]
                ' against [b, a] returns False at index 0 even though both hold the same entries.
                If objInfo.Item(loopCount).Equals(Me.Item(loopCount)) = False Then Return False
            Next
            Return True
        End Function
    End Class

    ''' <summary>
    ''' 儗億乕僩弌椡儕僗僩
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CReportPrintCollection
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' Holds plain strings rather than objects; the getter converts the stored value back with
        ''' CStr.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As String
            Get
                Return CStr(List(index))
            End Get
            Set(ByVal value As String)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As String) As Integer
            ' As with the other typed lists, Nothing is rejected, and the index of the new entry
            ' is returned.
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As String) As Integer
            ' Unlike the object lists, String overrides Object.Equals, so IndexOf, Contains and
            ' Remove here match by text: a separate string with the same characters is found.
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As String)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As String)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As String) As Boolean
            Return List.Contains(value)
        End Function

        Shadows Function Copy() As CReportPrintCollection
            Dim tmpObj As New CReportPrintCollection
            For loopCount As Integer = 0 To Me.Count - 1 Step 1
                ' Strings are immutable, so adding the same references still gives an independent
                ' list: replacing an entry in one collection never changes the other.
                tmpObj.Add(Me.Item(loopCount))
            Next
            Return tmpObj
        End Function

        ''' <summary>
        ''' 斾妑
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CReportPrintCollection) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For loopCount As Integer = 0 To Me.Count - 1 Step 1
                ' String.Equals compares ordinally, so ["A", "B"] against ["A", "b"] returns False
                ' at index 1.
                If objInfo.Item(loopCount).Equals(Me.Item(loopCount)) = False Then Return False
            Next
            Return True
        End Function
    End Class

    ''' <summary>
    ''' 僩儗僀忣曬
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CTray
        ''' <summary>
        ''' TrayID, Type, Name, Wide and MediaType are text, while PaperSize and CurrentLevel are
        ''' objects created here, so a new tray never has them as Nothing, which Copy and Equals
        ''' rely on.
        ''' </summary>
        Private myTrayID As String = ""
        Private myType As String = ""
        Private myName As String = ""
        Private myPaperSize As New CTrayUnitPaperSize
        Private myWide As String = ""
        Private myMediaType As String = ""
        Private myCurrentLevel As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CCommonPaperCurrentLevel

        ''' <summary>
        ''' 僩儗僀ID
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrayID() As String
            Get
                Return myTrayID
            End Get
            Set(ByVal Value As String)
                myTrayID = Value
            End Set
        End Property


        ''' <summary>
        ''' 僩儗僀庬暿
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property


        ''' <summary>
        ''' 僩儗僀柤
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property


        ''' <summary>
        ''' 梋検梫
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PaperSize() As CTrayUnitPaperSize
            Get
                Return myPaperSize
            End Get
            Set(ByVal Value As CTrayUnitPaperSize)
                myPaperSize = Value
            End Set
        End Property

        ''' <summary>
        ''' 暿島戝偒偝
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Wide() As String
            Get
                Return myWide
            End Get
            Set(ByVal Value As String)
                myWide = Value
            End Set
        End Property


        ''' <summary>
        ''' 梋幙庬椶
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MediaType() As String
            Get
                Return myMediaType
            End Get
            Set(ByVal Value As String)
                myMediaType = Value
            End Set
        End Property

        ''' <summary>
        ''' 巆検検抭
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CurrentLevel() As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CCommonPaperCurrentLevel
            Get
                Return myCurrentLevel
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CCommonPaperCurrentLevel)
                myCurrentLevel = Value
            End Set
        End Property


        ''' <summary>
        ''' 僐僺乕偟偰曉偡
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTray
            ' PaperSize and CurrentLevel go through their own Copy methods rather than sharing
            ' references, so changing the copy's paper size leaves this tray's unchanged.
            Dim tmpObj As New CTray
            With tmpObj
                .TrayID = Me.TrayID
                .Type = Me.Type
                .Name = Me.Name
                .PaperSize = Me.PaperSize.Copy
                .Wide = Me.Wide
                .MediaType = Me.MediaType
                .CurrentLevel = Me.CurrentLevel.Copy
            End With
            Return tmpObj
        End Function

        ''' <summary>
        ''' 斾妑
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTray) As Boolean
            With objInfo
                ' Fields are compared in declaration order. PaperSize defers to
                ' CTrayUnitPaperSize.Equals, which compares SizeCode, Dimension and FeedDirection
                ' in turn, and CurrentLevel uses its own type's Equals.
                If Me.TrayID.Equals(.TrayID) = False Then Return False
                If Me.Type.Equals(.Type) = False Then Return False
                If Me.Name.Equals(.Name) = False Then Return False
                If Me.PaperSize.Equals(.PaperSize) = False Then Return False
                If Me.Wide.Equals(.Wide) = False Then Return False
                If Me.MediaType.Equals(.MediaType) = False Then Return False
                If Me.CurrentLevel.Equals(.CurrentLevel) = False Then Return False
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' 僩儗僀儏僯僢僩僐儗僋僔儑儞
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CTrayCollection
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' Typed indexer for XmlSerializer and callers; out-of-range index values throw
        ''' ArgumentOutOfRangeException from the underlying list.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CTray
            Get
                Return CType(List(index), CTray)
            End Get
            Set(ByVal value As CTray)
                List(index) = value
            End Set
        End Property


        Public Function Add(ByVal value As CTray) As Integer
            ' Nothing is rejected by CollectionBase, so Copy and Equals below never meet a Nothing
            ' tray.
            Return List.Add(value)
        End Function


        Public Function IndexOf(ByVal value As CTray) As Integer
            ' Matching is by reference, because CTray does not override Object.Equals; use the
            ' typed Equals to compare tray contents.
            Return List.IndexOf(value)
        End Function


        Public Sub Insert(ByVal index As Integer, ByVal value As CTray)
            List.Insert(index, value)
        End Sub


        Public Sub Remove(ByVal value As CTray)
            List.Remove(value)
        End Sub


        Public Function Contains(ByVal value As CTray) As Boolean
            Return List.Contains(value)
        End Function


        Shadows Function Copy() As CTrayCollection
            Dim tmpObj As New CTrayCollection
            For loopCount As Integer = 0 To Me.Count - 1 Step 1
                ' Each tray is copied through CTray.Copy, which also copies its paper size and
                ' current level, so the new collection shares no tray data with this one.
                tmpObj.Add(Me.Item(loopCount).Copy)
            Next
            Return tmpObj
        End Function

        ''' <summary>
        ''' 斾妑
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTrayCollection) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For loopCount As Integer = 0 To Me.Count - 1 Step 1
                ' Each pair goes to CTray.Equals, so the collections are equal only when the trays
                ' at the same index match in all seven fields.
                If objInfo.Item(loopCount).Equals(Me.Item(loopCount)) = False Then Return False
            Next
            Return True
        End Function

    End Class

    ''' <summary>
    ''' 僩儗僀忦曬
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CTrayUnitPaperSize
        ''' <summary>
        ''' myDimension starts as a new object, so Dimension is not Nothing on a fresh paper size;
        ''' Copy and Equals call into it directly.
        ''' </summary>
        Private mySizeCode As String = ""
        Private myDimension As New Device.Common.CCommonDimension
        Private myFeedDirection As String = ""

        ''' <summary>
        ''' 梋検僐乕僪(
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SizeCode() As String
            Get
                Return mySizeCode
            End Get
            Set(ByVal Value As String)
                mySizeCode = Value
            End Set
        End Property

        ''' <summary>
        ''' 梋検戝偒偝
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Dimension() As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CCommonDimension
            Get
                Return myDimension
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CCommonDimension)
                myDimension = Value
            End Set
        End Property

        ''' <summary>
        ''' 搊巤曽岦
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FeedDirection() As String
            Get
                Return myFeedDirection
            End Get
            Set(ByVal Value As String)
                myFeedDirection = Value
            End Set
        End Property

        ''' <summary>
        ''' 僐僺乕偟偰曉偡
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTrayUnitPaperSize
            Dim tmpObj As New CTrayUnitPaperSize
            With tmpObj
                .SizeCode = Me.SizeCode
                ' Dimension goes through its own Copy, so the copy does not share the dimension
                ' object with this paper size.
                .Dimension = Me.Dimension.Copy
                .FeedDirection = Me.FeedDirection
            End With
            Return tmpObj
        End Function

        Public Function Equals(ByVal objInfo As CTrayUnitPaperSize) As Boolean
            ' objInfo must not be Nothing; SizeCode and FeedDirection are compared as exact text,
            ' and Dimension defers to its own type's Equals.
            With objInfo
                If Me.SizeCode.Equals(.SizeCode) = False Then Return False
                If Me.Dimension.Equals(.Dimension) = False Then Return False
                If Me.FeedDirection.Equals(.FeedDirection) = False Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
