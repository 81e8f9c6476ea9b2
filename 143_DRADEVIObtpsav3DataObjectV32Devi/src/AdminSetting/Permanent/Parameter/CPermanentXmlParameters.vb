' Holds a device's permanent admin settings as plain XML-serializable objects, covering mail
' polling, stamp files, print-language options, prefix lists, tray priority, reference groups,
' copy-program locks and print-while-sending and reception permissions. Each class has string
' properties with no checks, a Copy that builds a new instance field by field, and an Equals
' overload. Copy passes nested objects and list items through their own Copy. Equals compares
' field by field and returns False at the first mismatch. The CollectionBase lists wrap one item
' type each, copy item by item and compare by position, so order is part of equality. For the
' string fields, a Copy compares equal to its source until one of the two is edited.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' XmlType puts this class's serialized content in this namespace, and every class below uses
    ''' the same string. Data written under it will only deserialize back into these types while the
    ''' namespace text stays unchanged.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPop
        ''' <summary>
        ''' Every field starts as an empty string rather than Nothing. A new or partly deserialized
        ''' instance can therefore call .Equals on its own values without a NullReferenceException.
        ''' </summary>
        Private myAddress As String = ""
        Private myServerType As String = ""
        Private myPort As String = ""
        Private myName As String = ""
        Private myPassword As String = ""
        Private myAuto As String = ""
        Private myInterval As String = ""
        Private myTimeout As String = ""

        ''' <summary>
        ''' The properties are bare get/set pairs with no validation. Port, Interval and Timeout
        ''' stay strings, so nothing here parses them, and a non-numeric value is stored as given.
        ''' </summary>
        Public Property Address() As String
            Set(ByVal value As String)
                myAddress = value
            End Set
            Get
                Return myAddress
            End Get
        End Property

        Public Property ServerType() As String
            Set(ByVal value As String)
                myServerType = value
            End Set
            Get
                Return myServerType
            End Get
        End Property

        Public Property Port() As String
            Set(ByVal value As String)
                myPort = value
            End Set
            Get
                Return myPort
            End Get
        End Property

        Public Property Name() As String
            Set(ByVal value As String)
                myName = value
            End Set
            Get
                Return myName
            End Get
        End Property

        Public Property Password() As String
            Set(ByVal value As String)
                myPassword = value
            End Set
            Get
                Return myPassword
            End Get
        End Property

        Public Property AutoInfo() As String
            Set(ByVal Value As String)
                myAuto = Value
            End Set
            Get
                Return myAuto
            End Get
        End Property

        Public Property Interval() As String
            Set(ByVal Value As String)
                myInterval = Value
            End Set
            Get
                Return myInterval
            End Get
        End Property

        Public Property Timeout() As String
            Set(ByVal Value As String)
                myTimeout = Value
            End Set
            Get
                Return myTimeout
            End Get
        End Property

        ''' <summary>
        ''' Returns a new CPop with every property copied. Strings are immutable, so sharing them is
        ''' harmless: setting a property on one object replaces its reference and leaves the other
        ''' object unchanged.
        ''' </summary>
        Public Function Copy() As CPop
            Dim objInfoCopy As New CPop
            With objInfoCopy

                .Address = Address
                .ServerType = ServerType
                .Port = Port
                .Name = Name
                .Password = Password
                .AutoInfo = AutoInfo
                .Interval = Interval
                .Timeout = Timeout
            End With

            Return objInfoCopy
        End Function

        ''' <summary>
        ''' Compares field by field with String.Equals, which is ordinal and case-sensitive, so
        ''' "Mail" and "mail" differ. A Nothing argument is not checked, and reading its first
        ''' property throws NullReferenceException. This overload does not override Object.Equals,
        ''' so list lookups made through Object still use reference identity.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPop) As Boolean
            With objInfo
                ' Each check calls Equals on this instance's value, so this instance's fields must
                ' not be Nothing. A Nothing field on the argument's side simply gives False.
                If Not Address.Equals(.Address) Then Return False
                If Not ServerType.Equals(.ServerType) Then Return False
                If Not Port.Equals(.Port) Then Return False
                If Not Name.Equals(.Name) Then Return False
                If Not Password.Equals(.Password) Then Return False
                If Not AutoInfo.Equals(.AutoInfo) Then Return False
                If Not Interval.Equals(.Interval) Then Return False
                If Not Timeout.Equals(.Timeout) Then Return False
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Typed wrapper over CollectionBase's inner list. XmlSerializer handles such collections
    ''' through the public integer indexer and the public Add method, writing the elements in order,
    ''' so both members are needed to save and reload the list.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CRegistFileStampList
        Inherits System.Collections.CollectionBase
        ''' <summary>
        ''' XmlSerializer needs this public parameterless constructor to create an empty list before
        ''' it calls Add for each element it reads.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Default indexer over the inner list. An index outside 0 to Count - 1 throws
        ''' ArgumentOutOfRangeException. The CType only re-types the stored object, because Add,
        ''' Insert and this setter accept only CRegistFileStamp.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CRegistFileStamp
            Get
                Return CType(Me.List(index), CRegistFileStamp)
            End Get
            Set(ByVal Value As CRegistFileStamp)
                Me.List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the zero-based position of the new item, for example 2 when the list already
        ''' held two. CollectionBase rejects Nothing with ArgumentNullException, which keeps the
        ''' Item(i).Copy and objInfo(i).Equals calls below from reaching a null element.
        ''' </summary>
        Public Function Add(ByVal value As CRegistFileStamp) As Integer
            Return (Me.List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove go through Object.Equals, which CRegistFileStamp does not
        ''' override. They find only the very same instance, so a value-equal copy gives -1 or
        ''' False. Removing an instance that is not in the list throws ArgumentException from
        ''' CollectionBase.
        ''' </summary>
        Public Function IndexOf(ByVal value As CRegistFileStamp) As Integer
            Return (Me.List.IndexOf(value))
        End Function

        ''' <summary>
        ''' The index may range from 0 to Count. Passing Count appends at the end, and anything
        ''' beyond it throws.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CRegistFileStamp)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CRegistFileStamp)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CRegistFileStamp) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' Builds a new list from each stamp's own Copy, in the same order. Editing a stamp in the
        ''' copy leaves the stamps in the original list unchanged.
        ''' </summary>
        Public Function Copy() As CRegistFileStampList
            Dim objRegistFileStampList As New CRegistFileStampList
            For i As Integer = 0 To Count - 1
                objRegistFileStampList.Add(Item(i).Copy)
            Next
            Return objRegistFileStampList
        End Function

        ''' <summary>
        ''' The lists are equal only when the counts match and each position holds value-equal
        ''' stamps. For example, [A, B] against [B, A] fails at index 0. Unlike the item classes, a
        ''' Nothing argument returns False here. The call binds to the typed CRegistFileStamp
        ''' overload because the indexer returns that type.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CRegistFileStampList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Count Then Return False
            For i As Integer = 0 To Count - 1
                If Not objInfo(i).Equals(Item(i)) Then Return False
            Next
            Return True
        End Function
    End Class

    ''' <summary>
    ''' One registered stamp-file entry: three strings plus the image size, held as a nested
    ''' CWidthHeightSize object.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CRegistFileStamp
        Private myDownloadFileID As String = ""
        ''' <summary>
        ''' Entry starts as the string "True", not a Boolean. Under the ordinal Equals, "true" is a
        ''' different value.
        ''' </summary>
        Private myEntry As String = "True"
        Private myName As String = ""
        ''' <summary>
        ''' Created together with the instance, so Copy and Equals have an object to call into. If
        ''' this property is set to Nothing, both methods throw.
        ''' </summary>
        Private myImageSize As New CWidthHeightSize

        Public Property DownloadFileID() As String
            Set(ByVal value As String)
                myDownloadFileID = value
            End Set
            Get
                Return myDownloadFileID
            End Get
        End Property

        Public Property Entry() As String
            Set(ByVal value As String)
                myEntry = value
            End Set
            Get
                Return myEntry
            End Get
        End Property

        Public Property Name() As String
            Set(ByVal value As String)
                myName = value
            End Set
            Get
                Return myName
            End Get
        End Property

        Public Property ImageSize() As CWidthHeightSize
            Set(ByVal Value As CWidthHeightSize)
                myImageSize = Value
            End Set
            Get
                Return myImageSize
            End Get
        End Property

        ''' <summary>
        ''' The strings are assigned directly. ImageSize is replaced by the result of its own Copy,
        ''' so the copy is not handed the same reference directly.
        ''' </summary>
        Public Function Copy() As CRegistFileStamp
            Dim objInfoCopy As New CRegistFileStamp
            With objInfoCopy
                .DownloadFileID = DownloadFileID
                .Entry = Entry
                .Name = Name
                .ImageSize = ImageSize.Copy
            End With

            Return objInfoCopy
        End Function

        ''' <summary>
        ''' Compares the three strings ordinally, then leaves the size comparison to
        ''' CWidthHeightSize.Equals. A Nothing argument throws on the first property read.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CRegistFileStamp) As Boolean
            With objInfo
                If Not DownloadFileID.Equals(.DownloadFileID) Then Return False
                If Not Entry.Equals(.Entry) Then Return False
                If Not Name.Equals(.Name) Then Return False
                If Not ImageSize.Equals(.ImageSize) Then Return False
            End With
            Return True
        End Function
    End Class

#Region "System Option"

#Region "PDL Setting"
    ''' <summary>
    ''' Five independent string options. Copy and Equals both cover all five.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPsSetting

        ''' <summary>
        ''' With empty-string defaults, two newly built CPsSetting objects compare equal, and an
        ''' option that was never assigned reads as "" rather than Nothing.
        ''' </summary>
        Private myColorPrint As String = ""
        Private myPageOrder As String = ""
        Private myPsErrorPrint As String = ""
        Private myPrintCoverPage As String = ""
        Private myCourierSubstitution As String = ""

        Public Property ColorPrint() As String
            Set(ByVal Value As String)
                myColorPrint = Value
            End Set
            Get
                Return myColorPrint
            End Get
        End Property

        Public Property PageOrder() As String
            Set(ByVal Value As String)
                myPageOrder = Value
            End Set
            Get
                Return myPageOrder
            End Get
        End Property
        Public Property PsErrorPrint() As String
            Set(ByVal Value As String)
                myPsErrorPrint = Value
            End Set
            Get
                Return myPsErrorPrint
            End Get
        End Property

        Public Property PrintCoverPage() As String
            Set(ByVal Value As String)
                myPrintCoverPage = Value
            End Set
            Get
                Return myPrintCoverPage
            End Get
        End Property

        Public Property CourierSubstitution() As String
            Set(ByVal Value As String)
                myCourierSubstitution = Value
            End Set
            Get
                Return myCourierSubstitution
            End Get
        End Property

        ''' <summary>
        ''' A member-by-member copy is enough here because every member is an immutable String.
        ''' </summary>
        Public Function Copy() As CPsSetting
            Dim objInfoCopy As New CPsSetting
            With objInfoCopy

                .ColorPrint = ColorPrint
                .PageOrder = PageOrder
                .PsErrorPrint = PsErrorPrint
                .PrintCoverPage = PrintCoverPage
                .CourierSubstitution = CourierSubstitution
            End With

            Return objInfoCopy
        End Function
        ''' <summary>
        ''' Returns False on the first option that differs, comparing case-sensitively. The argument
        ''' must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPsSetting) As Boolean

            With objInfo

                If Not ColorPrint.Equals(.ColorPrint) Then Return False
                If Not PageOrder.Equals(.PageOrder) Then Return False
                If Not PsErrorPrint.Equals(.PsErrorPrint) Then Return False
                If Not PrintCoverPage.Equals(.PrintCoverPage) Then Return False
                If Not CourierSubstitution.Equals(.CourierSubstitution) Then Return False
            End With
            Return True
        End Function

    End Class
    ''' <summary>
    ''' Five strings plus one nested CPclFont object. Font is the only member for which Copy and
    ''' Equals call into another class.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPclSetting

        Private myLinePerPage As String = ""
        Private myWideA4 As String = ""
        ''' <summary>
        ''' Initialized to a new CPclFont so that Font.Copy and Font.Equals have an instance to
        ''' call. Assigning Nothing through the Font setter makes both of them throw.
        ''' </summary>
        Private myFont As New CPclFont
        Private myCrLfMapping As String = ""
        Private myFontSource As String = ""
        Private myPclErrorPrint As String = ""


        Public Property LinePerPage() As String
            Set(ByVal Value As String)
                myLinePerPage = Value
            End Set
            Get
                Return myLinePerPage
            End Get
        End Property

        Public Property WideA4() As String
            Set(ByVal Value As String)
                myWideA4 = Value
            End Set
            Get
                Return myWideA4
            End Get
        End Property

        Public Property Font() As CPclFont
            Set(ByVal Value As CPclFont)
                myFont = Value
            End Set
            Get
                Return myFont
            End Get
        End Property

        Public Property CrLfMapping() As String

            Set(ByVal Value As String)
                myCrLfMapping = Value
            End Set
            Get
                Return myCrLfMapping
            End Get
        End Property

        Public Property FontSource() As String
            Set(ByVal Value As String)
                myFontSource = Value
            End Set
            Get
                Return myFontSource
            End Get
        End Property

        Public Property PclErrorPrint() As String
            Set(ByVal Value As String)
                myPclErrorPrint = Value
            End Set
            Get
                Return myPclErrorPrint
            End Get
        End Property

        ''' <summary>
        ''' The Font line stores the result of Font.Copy instead of the same reference. The strings
        ''' can be shared because they are immutable.
        ''' </summary>
        Public Function Copy() As CPclSetting
            Dim objInfoCopy As New CPclSetting
            With objInfoCopy

                .LinePerPage = LinePerPage
                .WideA4 = WideA4
                .Font = Font.Copy

                .CrLfMapping = CrLfMapping
                .FontSource = FontSource
                .PclErrorPrint = PclErrorPrint
            End With

            Return objInfoCopy
        End Function

        ''' <summary>
        ''' The order of the checks only decides which mismatch ends the method; the True or False
        ''' result is the same either way. The font comparison is left to CPclFont.Equals.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPclSetting) As Boolean

            With objInfo

                If Not LinePerPage.Equals(.LinePerPage) Then Return False
                If Not WideA4.Equals(.WideA4) Then Return False
                If Not Font.Equals(.Font) Then Return False
                If Not CrLfMapping.Equals(.CrLfMapping) Then Return False
                If Not FontSource.Equals(.FontSource) Then Return False
                If Not PclErrorPrint.Equals(.PclErrorPrint) Then Return False
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' List of prefix entries. Besides copying and comparing, it summarizes the entries' edit
    ''' states through IsError and IsEdited.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPrefixSettingCollection
        Inherits System.Collections.CollectionBase
        Public Sub New()
        End Sub

        Default Public Property Item(ByVal index As Integer) As CPrefixSetting
            Get
                Return CType(Me.List(index), CPrefixSetting)
            End Get
            Set(ByVal Value As CPrefixSetting)
                Me.List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CPrefixSetting) As Integer
            Return (Me.List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CPrefixSetting) As Integer
            Return (Me.List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CPrefixSetting)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CPrefixSetting)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CPrefixSetting) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' Copies each entry through CPrefixSetting.Copy, so the new list keeps each entry's edit
        ''' flag as well as its text.
        ''' </summary>
        Public Function Copy() As CPrefixSettingCollection
            Dim objPrefixSettingCollection As New CPrefixSettingCollection
            For i As Integer = 0 To Count - 1
                objPrefixSettingCollection.Add(Item(i).Copy)
            Next
            Return objPrefixSettingCollection
        End Function

        ''' <summary>
        ''' Compares the counts, then each entry's Index and Prefix in order. EditFlag is not part
        ''' of item equality, so two lists that differ only in their flags still compare True.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPrefixSettingCollection) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Count Then Return False
            For i As Integer = 0 To Count - 1
                If Not objInfo(i).Equals(Item(i)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' Returns True as soon as one entry reports an error flag; an empty list returns False.
        ''' This is independent of IsEdited, so a list holding one OnError entry and one Modified
        ''' entry is both in error and edited.
        ''' </summary>
        Public Function IsError() As Boolean
            For i As Integer = 0 To Count - 1
                If Item(i).IsError() Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' True when any entry is Modified, Appended or Deleted. Entries that are NotRegistered or
        ''' in an error state do not count, and an empty list gives False.
        ''' </summary>
        Public Function IsEdited() As Boolean
            For i As Integer = 0 To Count - 1
                If Item(i).IsEdited() Then Return True
            Next
            Return False
        End Function
    End Class

    ''' <summary>
    ''' One prefix entry: an index string, the prefix text, and an edit-state flag that the two
    ''' status methods read.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPrefixSetting
        Private myIndex As String = ""
        Private myPrefix As String = ""
        ''' <summary>
        ''' Starts as NotRegistered, which neither IsEdited nor IsError matches, so a new entry
        ''' reports neither a change nor an error.
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered

        Public Property Index() As String
            Set(ByVal value As String)
                myIndex = value
            End Set
            Get
                Return myIndex
            End Get
        End Property

        Public Property Prefix() As String
            Set(ByVal value As String)
                myPrefix = value
            End Set
            Get
                Return myPrefix
            End Get
        End Property

        Public Property EditFlag() As CEnumDefine.EEditFlag
            Set(ByVal value As CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
            Get
                Return myEditFlag
            End Get
        End Property

        ''' <summary>
        ''' Unlike Equals, Copy carries EditFlag over, so a copied entry keeps its Modified or error
        ''' state.
        ''' </summary>
        Public Function Copy() As CPrefixSetting
            Dim objInfoCopy As New CPrefixSetting
            With objInfoCopy
                .Index = Index
                .Prefix = Prefix
                .EditFlag = EditFlag
            End With

            Return objInfoCopy
        End Function

        ''' <summary>
        ''' Only Index and Prefix are compared. For example, an entry with Prefix "01" flagged
        ''' Modified still equals its copy after that copy's flag is reset to NotRegistered. Compare
        ''' EditFlag separately when the edit state matters.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPrefixSetting) As Boolean
            With objInfo
                If Not Index.Equals(.Index) Then Return False
                If Not Prefix.Equals(.Prefix) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Modified, Appended and Deleted count as edits. Every other flag returns False, including
        ''' NotRegistered and both error flags.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified _
                    , CEnumDefine.EEditFlag.Appended _
                    , CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' OnError and OnErrorDuplicate are the two error states. All other flags return False,
        ''' including the three edit states.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError _
                    , CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Empties only the prefix text. Index and EditFlag are left as they were, so an entry
        ''' flagged Modified stays Modified after clearing.
        ''' </summary>
        Public Sub ClearData()
            Prefix = ""
        End Sub

    End Class

#End Region

#Region "Function Priotity Tray"

    ''' <summary>
    ''' Ordered list of tray-priority entries. Equals depends on both the position of each entry and
    ''' its Index and TrayID.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPriorityTrayCollection
        Inherits System.Collections.CollectionBase
        Public Sub New()

        End Sub

        Default Public Property Item(ByVal index As Integer) As CPriorityTray
            Get
                Return CType(Me.List(index), CPriorityTray)
            End Get
            Set(ByVal Value As CPriorityTray)
                Me.List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CPriorityTray) As Integer
            Return (Me.List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CPriorityTray) As Integer
            Return (Me.List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CPriorityTray)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CPriorityTray)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CPriorityTray) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' Copies each entry into a new list in the same order, so the priority order is preserved.
        ''' </summary>
        Public Function Copy() As CPriorityTrayCollection
            Dim objPriorityTrayCollection As New CPriorityTrayCollection
            For i As Integer = 0 To Count - 1
                objPriorityTrayCollection.Add(Item(i).Copy)
            Next
            Return objPriorityTrayCollection
        End Function

        ''' <summary>
        ''' Positional comparison: the same trays in a different order are unequal, so a reordering
        ''' shows up as a difference. Returns False for Nothing or for a different count.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPriorityTrayCollection) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Count Then Return False
            For i As Integer = 0 To Count - 1
                If Not objInfo(i).Equals(Item(i)) Then Return False
            Next
            Return True
        End Function
    End Class

    ''' <summary>
    ''' One entry pairing an Index string with a TrayID string.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPriorityTray
        Private myIndex As String = ""
        Private myTrayID As String = ""

        Public Property Index() As String
            Set(ByVal value As String)
                myIndex = value
            End Set
            Get
                Return myIndex
            End Get
        End Property

        Public Property TrayID() As String
            Set(ByVal value As String)
                myTrayID = value
            End Set
            Get
                Return myTrayID
            End Get
        End Property

        Public Function Copy() As CPriorityTray
            Dim objInfoCopy As New CPriorityTray
            With objInfoCopy
                .Index = Index
                .TrayID = TrayID
            End With

            Return objInfoCopy
        End Function

        ''' <summary>
        ''' Both strings are compared ordinally. For example, Index "1" with TrayID "2" and Index
        ''' "1" with TrayID "02" are different.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPriorityTray) As Boolean
            With objInfo
                If Not Index.Equals(.Index) Then Return False
                If Not TrayID.Equals(.TrayID) Then Return False
            End With
            Return True
        End Function
    End Class
#End Region

#End Region

#Region "Protection / Security"

#Region " Groups/ Reference Groups "

    ''' <summary>
    ''' List of reference groups. On top of typed access, copying and comparing, it can look a group
    ''' up by its group number.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CReferLicenceGroupList
        Inherits System.Collections.CollectionBase
        Public Sub New()

        End Sub

        Default Public Property Item(ByVal index As Integer) As CReferLicenceGroup
            Get
                Return CType(Me.List(index), CReferLicenceGroup)
            End Get
            Set(ByVal Value As CReferLicenceGroup)
                Me.List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CReferLicenceGroup) As Integer
            Return (Me.List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CReferLicenceGroup) As Integer
            Return (Me.List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CReferLicenceGroup)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CReferLicenceGroup)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CReferLicenceGroup) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' New list of copied groups in the same order. A lookup by ReferGroupNo on the copy
        ''' returns the copies, not the original objects.
        ''' </summary>
        Public Function Copy() As CReferLicenceGroupList
            Dim objReferLicenceGroupList As New CReferLicenceGroupList
            For i As Integer = 0 To Count - 1
                objReferLicenceGroupList.Add(Item(i).Copy)
            Next
            Return objReferLicenceGroupList
        End Function

        ''' <summary>
        ''' Same positional rule as the other lists: the counts must match and each index must hold
        ''' value-equal groups.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CReferLicenceGroupList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Count Then Return False
            For i As Integer = 0 To Count - 1
                If Not objInfo(i).Equals(Item(i)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' Linear search comparing the argument against each item's ReferGroupNo, not its list
        ''' position, using the VB = operator, which follows the project's Option Compare setting.
        ''' Returns the first match, so later duplicates are never returned. No match or an empty
        ''' list returns Nothing. For example, with group numbers "3" and "5", passing "5" returns
        ''' the second item.
        ''' </summary>
        Public Function GetItemByIndex(ByVal _Index As String) As CReferLicenceGroup
            For deviceindex As Integer = 0 To Count - 1
                If Item(deviceindex).ReferGroupNo = _Index Then
                    Return Item(deviceindex)
                End If
            Next
            Return Nothing
        End Function
    End Class
    ''' <summary>
    ''' One reference group: a number, a name and a level, all held as strings.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CReferLicenceGroup
        Private myReferGroupNo As String = ""
        Private myReferGroupName As String = ""
        ''' <summary>
        ''' The level defaults to the string "0" rather than "". A new group therefore equals
        ''' another new group, but not one whose level was set to "".
        ''' </summary>
        Private myReferPossibleLevel As String = "0"

        Public Property ReferGroupNo() As String
            Set(ByVal value As String)
                myReferGroupNo = value
            End Set
            Get
                Return myReferGroupNo
            End Get
        End Property

        Public Property ReferGroupName() As String
            Set(ByVal value As String)
                myReferGroupName = value
            End Set
            Get
                Return myReferGroupName
            End Get
        End Property

        Public Property ReferPossibleLevel() As String
            Set(ByVal Value As String)
                myReferPossibleLevel = Value
            End Set
            Get
                Return myReferPossibleLevel
            End Get
        End Property

        ''' <summary>
        ''' All three members are immutable strings, so assigning them directly gives an independent
        ''' copy.
        ''' </summary>
        Public Function Copy() As CReferLicenceGroup
            Dim objInfoCopy As New CReferLicenceGroup
            With objInfoCopy
                .ReferGroupNo = ReferGroupNo
                .ReferGroupName = ReferGroupName
                .ReferPossibleLevel = ReferPossibleLevel
            End With

            Return objInfoCopy
        End Function

        ''' <summary>
        ''' Number, name and level must all match exactly, compared ordinally and case-sensitively.
        ''' A Nothing argument throws at the first read.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CReferLicenceGroup) As Boolean
            With objInfo
                If Not ReferGroupNo.Equals(.ReferGroupNo) Then Return False
                If Not ReferGroupName.Equals(.ReferGroupName) Then Return False
                If Not ReferPossibleLevel.Equals(.ReferPossibleLevel) Then Return False
            End With
            Return True
        End Function

    End Class
#End Region

#Region "Protect Copy Program"

    ''' <summary>
    ''' List of copy-program lock entries, with typed access, item-by-item Copy and positional
    ''' Equals.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CProtectCopyProgramCollection
        Inherits System.Collections.CollectionBase
        Public Sub New()

        End Sub

        Default Public Property Item(ByVal index As Integer) As CProtectCopyProgram
            Get
                Return CType(Me.List(index), CProtectCopyProgram)
            End Get
            Set(ByVal Value As CProtectCopyProgram)
                Me.List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CProtectCopyProgram) As Integer
            Return (Me.List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CProtectCopyProgram) As Integer
            Return (Me.List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CProtectCopyProgram)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CProtectCopyProgram)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CProtectCopyProgram) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' Copies each lock entry into a new list, keeping the same order.
        ''' </summary>
        Public Function Copy() As CProtectCopyProgramCollection
            Dim objProtectCopyProgramCollection As New CProtectCopyProgramCollection
            For i As Integer = 0 To Count - 1
                objProtectCopyProgramCollection.Add(Item(i).Copy)
            Next
            Return objProtectCopyProgramCollection
        End Function

        ''' <summary>
        ''' Returns False for Nothing or a different count. Otherwise it compares KeyNo and Lock at
        ''' each index in turn.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CProtectCopyProgramCollection) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Count Then Return False
            For i As Integer = 0 To Count - 1
                If Not objInfo(i).Equals(Item(i)) Then Return False
            Next
            Return True
        End Function
    End Class

    ''' <summary>
    ''' One entry pairing a key-number string with a lock-state string.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CProtectCopyProgram
        Private myKeyNo As String = ""
        Private myLock As String = ""

        Public Property KeyNo() As String
            Set(ByVal Value As String)
                myKeyNo = Value
            End Set
            Get
                Return myKeyNo
            End Get
        End Property
        Public Property Lock() As String
            Set(ByVal Value As String)
                myLock = Value
            End Set
            Get
                Return myLock
            End Get
        End Property

        Public Function Copy() As CProtectCopyProgram
            Dim objInfoCopy As New CProtectCopyProgram
            With objInfoCopy
                .KeyNo = KeyNo
                .Lock = Lock
            End With

            Return objInfoCopy
        End Function

        ''' <summary>
        ''' Both fields must match ordinally. A Nothing argument throws at the first read.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CProtectCopyProgram) As Boolean
            With objInfo
                If Not KeyNo.Equals(.KeyNo) Then Return False
                If Not Lock.Equals(.Lock) Then Return False
            End With
            Return True
        End Function
    End Class

#End Region

#End Region

    ''' <summary>
    ''' Settings for printing while sending: three strings plus a nested CForcedPrintInSending
    ''' object.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPrintInSending
        ''' <summary>
        ''' Created together with the instance so that Copy and Equals can call into it. Assigning
        ''' Nothing through the setter makes both of them throw.
        ''' </summary>
        Private myForcedPrintInSending As New CForcedPrintInSending

        Private myLongPaperSend As String = ""
        Private myPdfMargeType As String = ""
        Private myPrintInFaxSending As String = ""

        Public Property ForcedPrintInSending() As CForcedPrintInSending
            Set(ByVal Value As CForcedPrintInSending)
                myForcedPrintInSending = Value
            End Set
            Get
                Return myForcedPrintInSending
            End Get
        End Property

        Public Property LongPaperSend() As String
            Set(ByVal Value As String)
                myLongPaperSend = Value
            End Set
            Get
                Return myLongPaperSend
            End Get
        End Property

        Public Property PdfMargeType() As String
            Set(ByVal Value As String)
                myPdfMargeType = Value
            End Set
            Get
                Return myPdfMargeType
            End Get
        End Property

        Public Property PrintInFaxSending() As String
            Set(ByVal Value As String)
                myPrintInFaxSending = Value
            End Set
            Get
                Return myPrintInFaxSending
            End Get
        End Property

        ''' <summary>
        ''' ForcedPrintInSending goes through its own Copy. The three strings are shared, which is
        ''' harmless because strings are immutable.
        ''' </summary>
        Public Function Copy() As CPrintInSending
            Dim objInfoCopy As New CPrintInSending
            With objInfoCopy
                .ForcedPrintInSending = ForcedPrintInSending.Copy
                .LongPaperSend = LongPaperSend
                .PdfMargeType = PdfMargeType
                .PrintInFaxSending = PrintInFaxSending
            End With

            Return objInfoCopy
        End Function

        ''' <summary>
        ''' Compares the nested object first, through CForcedPrintInSending.Equals, then the strings
        ''' ordinally. Any mismatch returns False immediately.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPrintInSending) As Boolean
            With objInfo
                If Not ForcedPrintInSending.Equals(.ForcedPrintInSending) Then Return False
                If Not LongPaperSend.Equals(.LongPaperSend) Then Return False
                If Not PdfMargeType.Equals(.PdfMargeType) Then Return False
                If Not PrintInFaxSending.Equals(.PrintInFaxSending) Then Return False
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Single-value holder, so Copy and Equals reduce to copying and comparing PanelLockTimeOut.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CRealTwainDefault
        ''' <summary>
        ''' Held as a string like the other settings, so Equals treats "30" and "030" as different
        ''' values.
        ''' </summary>
        Private myPanelLockTimeOut As String = ""

        Public Property PanelLockTimeOut() As String
            Set(ByVal Value As String)
                myPanelLockTimeOut = Value
            End Set
            Get
                Return myPanelLockTimeOut
            End Get
        End Property

        Public Function Copy() As CRealTwainDefault
            Dim objInfoCopy As New CRealTwainDefault
            With objInfoCopy
                .PanelLockTimeOut = PanelLockTimeOut
            End With

            Return objInfoCopy
        End Function

        Public Function Equals(ByVal objInfo As CRealTwainDefault) As Boolean
            With objInfo
                If Not PanelLockTimeOut.Equals(.PanelLockTimeOut) Then Return False
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Two string permissions. CReceivePrint below has the same two property names but is a
    ''' separate type, and its Equals does not accept a CPermission.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPermission

        Private myFaxPrint As String = ""
        Private myPcPrint As String = ""

        Public Property FaxPrint() As String
            Set(ByVal Value As String)
                myFaxPrint = Value
            End Set
            Get
                Return myFaxPrint
            End Get
        End Property

        Public Property PcPrint() As String
            Set(ByVal Value As String)
                myPcPrint = Value
            End Set
            Get
                Return myPcPrint
            End Get
        End Property

        ''' <summary>
        ''' Both members are immutable strings, so assigning them directly is enough for an
        ''' independent copy.
        ''' </summary>
        Public Function Copy() As CPermission
            Dim objInfoCopy As New CPermission
            With objInfoCopy
                .FaxPrint = FaxPrint
                .PcPrint = PcPrint
            End With

            Return objInfoCopy
        End Function

        ''' <summary>
        ''' Compares FaxPrint, then PcPrint, ordinally. The argument must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPermission) As Boolean

            With objInfo

                If Not FaxPrint.Equals(.FaxPrint) Then Return False
                If Not PcPrint.Equals(.PcPrint) Then Return False

            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Same two fields as CPermission, declared in the opposite order. Its Copy and Equals work
    ''' only with other CReceivePrint instances.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CReceivePrint
        Private myPcPrint As String = ""
        Private myFaxPrint As String = ""

        Public Property PcPrint() As String
            Set(ByVal Value As String)
                myPcPrint = Value
            End Set
            Get
                Return myPcPrint
            End Get
        End Property

        Public Property FaxPrint() As String
            Set(ByVal Value As String)
                myFaxPrint = Value
            End Set
            Get
                Return myFaxPrint
            End Get
        End Property

        Public Function Copy() As CReceivePrint
            Dim objInfoCopy As New CReceivePrint
            With objInfoCopy
                .PcPrint = PcPrint
                .FaxPrint = FaxPrint
            End With

            Return objInfoCopy
        End Function

        ''' <summary>
        ''' Compares PcPrint, then FaxPrint. Either mismatch returns False, and a Nothing argument
        ''' throws.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CReceivePrint) As Boolean
            With objInfo
                If Not PcPrint.Equals(.PcPrint) Then Return False
                If Not FaxPrint.Equals(.FaxPrint) Then Return False
            End With
            Return True
        End Function
    End Class

End Namespace
