' Defines XML-serializable status objects for key devices, output trays, the platen, the RDS unit,
' toner and tray paper size, plus typed CollectionBase lists of key device entries, output trays
' and toner. Field initializers give every string an empty value and every nested object or list a
' fresh instance, so Copy and Equals call methods on members without checks. Copy builds a new
' object member by member and recurses into nested objects and lists, leaving nothing mutable
' shared. Equals compares members in declaration order with ordinal String.Equals and stops at the
' first mismatch. Lists are copied and compared element by element in index order.
Option Strict On
Option Explicit On
Option Compare Binary
Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus

    ''' <summary>
    ''' Pairs a device's own Type, Status and Installed strings with a CKeyDeviceList whose
    ''' CKeyDeviceInfo entries carry the same three string fields.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV54.Device.AdminInfo.PartStatus")> _
    Public Class CKeyDevice

#Region " フィールド "

        ''' <summary>Type</summary>
        Private myType As String = ""

        ''' <summary>Status</summary>
        Private myStatus As String = ""

        ''' <summary>オプション品搭載状態</summary>
        Private myInstalled As String = ""

        ''' <summary>
        ''' Starts as an empty list rather than Nothing, because Copy and Equals call its methods
        ''' directly and would fail on Nothing.
        ''' </summary>
        Private myKeyDeviceList As New CKeyDeviceList

#End Region

#Region " プロパティ "

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        Public Property Status() As String
            Get
                Return myStatus
            End Get
            Set(ByVal Value As String)
                myStatus = Value
            End Set
        End Property
        Public Property Installed() As String
            Get
                Return myInstalled
            End Get
            Set(ByVal Value As String)
                myInstalled = Value
            End Set
        End Property
        Public Property KeyDeviceList() As CKeyDeviceList
            Get
                Return myKeyDeviceList
            End Get
            Set(ByVal Value As CKeyDeviceList)
                myKeyDeviceList = Value
            End Set
        End Property

#End Region

#Region " Method "

        ''' <summary>
        ''' Copies the strings by assignment and the list through CKeyDeviceList.Copy, which copies
        ''' each entry. Adding to or editing the copy's list therefore leaves this object's list
        ''' untouched.
        ''' </summary>
        Public Function Copy() As CKeyDevice

            Dim ret As New CKeyDevice
            With ret
                .Type = Me.Type
                .Status = Me.Status
                .Installed = Me.Installed
                .KeyDeviceList = Me.KeyDeviceList.Copy
            End With
            Return ret

        End Function

        ''' <summary>
        ''' Checks Type, Status and Installed, then the list, returning False at the first mismatch.
        ''' The list comparison is order-sensitive, so the same entries in a different order compare
        ''' unequal. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CKeyDevice) As Boolean

            With objInfo
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Status.Equals(.Status) Then Return False
                If Not Me.Installed.Equals(.Installed) Then Return False
                If Not Me.KeyDeviceList.Equals(.KeyDeviceList) Then Return False
            End With

            Return True
        End Function

#End Region

    End Class

    ''' <summary>
    ''' One entry of a CKeyDeviceList: the same three strings as CKeyDevice but no nested list,
    ''' which is where Copy and Equals stop recursing.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV54.Device.AdminInfo.PartStatus")> _
    Public Class CKeyDeviceInfo

#Region " フィールド "

        ''' <summary>Type</summary>
        Private myType As String = ""

        ''' <summary>Status</summary>
        Private myStatus As String = ""

        ''' <summary>オプション品搭載状態</summary>
        Private myInstalled As String = ""

#End Region

#Region " プロパティ "

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        Public Property Status() As String
            Get
                Return myStatus
            End Get
            Set(ByVal Value As String)
                myStatus = Value
            End Set
        End Property
        Public Property Installed() As String
            Get
                Return myInstalled
            End Get
            Set(ByVal Value As String)
                myInstalled = Value
            End Set
        End Property

#End Region

#Region " Method "

        ''' <summary>
        ''' The field initializers run as part of this constructor, so every new instance, including
        ''' each one made by Copy, starts with three empty strings.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Plain assignment gives an independent copy, since all three members are immutable
        ''' strings.
        ''' </summary>
        Public Function Copy() As CKeyDeviceInfo

            Dim ret As New CKeyDeviceInfo
            With ret
                .Type = Me.Type
                .Status = Me.Status
                .Installed = Me.Installed

            End With
            Return ret

        End Function

        ''' <summary>
        ''' Compares Type, Status and Installed in order with ordinal String.Equals, so "ON" and
        ''' "on" differ. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CKeyDeviceInfo) As Boolean

            With objInfo
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Status.Equals(.Status) Then Return False
                If Not Me.Installed.Equals(.Installed) Then Return False

            End With

            Return True
        End Function


#End Region

    End Class


    ''' <summary>
    ''' Typed CollectionBase list of CKeyDeviceInfo. The inherited List holds items as Object, and
    ''' the indexer casts them back with CType as Option Strict requires.
    ''' </summary>
    Public Class CKeyDeviceList
        Inherits CollectionBase

#Region " Method "

        <XmlElement(ElementName:="KeyDevice")> _
        Default Public Property Item(ByVal index As Integer) As CKeyDeviceInfo
            Get
                ' index must lie from 0 to Count - 1; outside that range the underlying list
                ' throws ArgumentOutOfRangeException.
                Return CType(List(index), CKeyDeviceInfo)
            End Get

            Set(ByVal Value As CKeyDeviceInfo)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the position the item was stored at, which equals Count before the call: 0 on an
        ''' empty list, then 1.
        ''' </summary>
        Public Function Add(ByVal value As CKeyDeviceInfo) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove match through Object.Equals, which CKeyDeviceInfo does not
        ''' override. They therefore find only the same instance; an equal entry made by Copy is not
        ''' found.
        ''' </summary>
        Public Function IndexOf(ByVal value As CKeyDeviceInfo) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CKeyDeviceInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Removes the first occurrence of that exact instance; CollectionBase throws
        ''' ArgumentException when it is not in the list.
        ''' </summary>
        Public Sub Remove(ByVal value As CKeyDeviceInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CKeyDeviceInfo) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Adds a Copy of each entry in index order, so positions are kept and no entry is shared
        ''' with this list. An empty list copies to an empty list.
        ''' </summary>
        Public Function Copy() As CKeyDeviceList
            Dim ret As New CKeyDeviceList

            Dim i As Integer
            For i = 0 To Me.Count - 1
                ret.Add(Me.Item(i).Copy)
            Next

            Return ret
        End Function

        ''' <summary>
        ''' Nothing or a different Count gives False; otherwise entries are compared pairwise by
        ''' index, calling the argument's entry Equals with this list's entry. With three entries on
        ''' each side and a mismatch only at index 1, the loop returns False at i = 1. Two empty
        ''' lists skip the loop and return True.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CKeyDeviceList) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            Else
                Dim i As Integer
                For i = 0 To Me.Count - 1
                    If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                        Return False
                    End If
                Next
                Return True
            End If

        End Function

#End Region


    End Class


    ''' <summary>
    ''' Holds an output tray's Type and Status strings, both starting empty so Equals can run on a
    ''' fresh instance.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV54.Device.AdminInfo.PartStatus")> _
    Public Class COutputTray

#Region " フィールド "

        ''' <summary>Type</summary>
        Private myType As String = ""

        ''' <summary>Status</summary>
        Private myStatus As String = ""

#End Region

#Region " プロパティ "

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        Public Property Status() As String
            Get
                Return myStatus
            End Get
            Set(ByVal Value As String)
                myStatus = Value
            End Set
        End Property

#End Region

#Region " Method "

        ''' <summary>
        ''' Both members are immutable strings, so assigning them yields a copy that changes
        ''' independently of this one.
        ''' </summary>
        Public Function Copy() As COutputTray

            Dim ret As New COutputTray
            With ret
                .Type = Me.Type
                .Status = Me.Status

            End With
            Return ret


        End Function

        ''' <summary>
        ''' Compares Type then Status with ordinal String.Equals and returns False at the first
        ''' difference. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COutputTray) As Boolean

            With objInfo
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Status.Equals(.Status) Then Return False
            End With

            Return True
        End Function

#End Region

    End Class


    ''' <summary>
    ''' Typed CollectionBase list of COutputTray that stores items as Object in the inherited List
    ''' and casts them back on read.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV54.Device.AdminInfo.PartStatus")> _
    Public Class COutputTrayStatusList
        Inherits CollectionBase

#Region " Method "

        Default Public Property Item(ByVal index As Integer) As COutputTray
            Get
                ' index must lie from 0 to Count - 1, or the underlying list throws
                ' ArgumentOutOfRangeException.
                Return CType(List(index), COutputTray)
            End Get

            Set(ByVal Value As COutputTray)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As COutputTray) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove match through Object.Equals, which COutputTray does not
        ''' override, so only the same instance is found, not an equal copy.
        ''' </summary>
        Public Function IndexOf(ByVal value As COutputTray) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As COutputTray)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As COutputTray)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As COutputTray) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Copies each tray in index order into a new list, keeping positions and sharing no tray
        ''' objects.
        ''' </summary>
        Public Function Copy() As COutputTrayStatusList
            Dim ret As New COutputTrayStatusList

            Dim i As Integer
            For i = 0 To Me.Count - 1
                ret.Add(Me.Item(i).Copy)
            Next

            Return ret
        End Function

        ''' <summary>
        ''' Nothing or a different Count gives False; otherwise trays are compared pairwise by
        ''' index. Two lists holding the same two trays in swapped order compare unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COutputTrayStatusList) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            Else
                Dim i As Integer
                For i = 0 To Me.Count - 1
                    If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                        Return False
                    End If
                Next
                Return True
            End If


        End Function


#End Region


    End Class

    ''' <summary>
    ''' Holds the platen's PaperExist, Open and TemporaryRescue strings, the same readings
    ''' CAdfStatus keeps apart from Type. All three start empty.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV54.Device.AdminInfo.PartStatus")> _
    Public Class CPlaten

#Region " フィールド "

        ''' <summary>原稿有無状態</summary>
        Private myPaperExist As String = ""

        ''' <summary> 状態</summary>
        Private myOpen As String = ""

        ''' <summary>搬送適性状態</summary>
        Private myTemporaryRescue As String = ""

#End Region

#Region " プロパティ "

        Public Property PaperExist() As String
            Get
                Return myPaperExist
            End Get
            Set(ByVal Value As String)
                myPaperExist = Value
            End Set
        End Property
        Public Property Open() As String
            Get
                Return myOpen
            End Get
            Set(ByVal Value As String)
                myOpen = Value
            End Set
        End Property
        Public Property TemporaryRescue() As String
            Get
                Return myTemporaryRescue
            End Get
            Set(ByVal Value As String)
                myTemporaryRescue = Value
            End Set
        End Property

#End Region

#Region " Method "

        ''' <summary>
        ''' All three members are strings, so assigning them is enough for an independent copy.
        ''' </summary>
        Public Function Copy() As CPlaten

            Dim ret As New CPlaten
            With ret
                .PaperExist = Me.PaperExist
                .Open = Me.Open
                .TemporaryRescue = Me.TemporaryRescue
            End With
            Return ret

        End Function

        ''' <summary>
        ''' Compares PaperExist, Open and TemporaryRescue in order with ordinal String.Equals.
        ''' objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPlaten) As Boolean

            With objInfo
                If Not Me.PaperExist.Equals(.PaperExist) Then Return False
                If Not Me.Open.Equals(.Open) Then Return False
                If Not Me.TemporaryRescue.Equals(.TemporaryRescue) Then Return False
            End With

            Return True
        End Function

#End Region

    End Class


    ''' <summary>
    ''' Holds two string readings, Modem and Controller, each starting empty.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV54.Device.AdminInfo.PartStatus")> _
    Public Class CRds

#Region " フィールド "

        ''' <summary>FaxModemの状態</summary>
        Private myModem As String = ""

        ''' <summary>Rdsの状態</summary>
        Private myController As String = ""

#End Region

#Region " プロパティ "

        Public Property Modem() As String
            Get
                Return myModem
            End Get
            Set(ByVal Value As String)
                myModem = Value
            End Set
        End Property
        Public Property Controller() As String
            Get
                Return myController
            End Get
            Set(ByVal Value As String)
                myController = Value
            End Set
        End Property

#End Region

#Region " Method "

        ''' <summary>
        ''' Assignment copies both strings; nothing mutable is shared between the original and the
        ''' copy.
        ''' </summary>
        Public Function Copy() As CRds

            Dim ret As New CRds
            With ret
                .Modem = Me.Modem
                .Controller = Me.Controller
            End With
            Return ret

        End Function

        ''' <summary>
        ''' Compares Modem then Controller ordinally and returns False at the first difference.
        ''' objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CRds) As Boolean

            With objInfo
                If Not Me.Modem.Equals(.Modem) Then Return False
                If Not Me.Controller.Equals(.Controller) Then Return False
            End With

            Return True
        End Function

#End Region

    End Class

    ''' <summary>
    ''' Holds one toner's Color, Exist, Status, TemporaryRescue and LevelPer as strings. Because
    ''' LevelPer is a string, Equals compares it as text: "50" and "050" are unequal.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV54.Device.AdminInfo.PartStatus")> _
    Public Class CTonerStatus

#Region " フィールド "

        ''' <summary>色</summary>
        Private myColor As String = ""

        ''' <summary>有無</summary>
        Private myExist As String = ""

        ''' <summary>状態</summary>
        Private myStatus As String = ""

        ''' <summary>搬送適性状態</summary>
        Private myTemporaryRescue As String = ""

        ''' <summary>残量</summary>
        Private myLevelPer As String = ""

#End Region

#Region " プロパティ "

        Public Property Color() As String
            Get
                Return myColor
            End Get
            Set(ByVal Value As String)
                myColor = Value
            End Set
        End Property
        Public Property Exist() As String
            Get
                Return myExist
            End Get
            Set(ByVal Value As String)
                myExist = Value
            End Set
        End Property
        Public Property Status() As String
            Get
                Return myStatus
            End Get
            Set(ByVal Value As String)
                myStatus = Value
            End Set
        End Property
        Public Property TemporaryRescue() As String
            Get
                Return myTemporaryRescue
            End Get
            Set(ByVal Value As String)
                myTemporaryRescue = Value
            End Set
        End Property
        Public Property LevelPer() As String
            Get
                Return myLevelPer
            End Get
            Set(ByVal Value As String)
                myLevelPer = Value
            End Set
        End Property


#End Region

#Region " Method "

        ''' <summary>
        ''' Assignment copies all five members, since each is an immutable string.
        ''' </summary>
        Public Function Copy() As CTonerStatus

            Dim ret As New CTonerStatus
            With ret
                .Color = Me.Color
                .Exist = Me.Exist
                .Status = Me.Status
                .TemporaryRescue = Me.TemporaryRescue
                .LevelPer = Me.LevelPer
            End With

            Return ret

        End Function

        ''' <summary>
        ''' Compares the five strings in declaration order with ordinal String.Equals and returns
        ''' False at the first mismatch. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTonerStatus) As Boolean

            With objInfo
                If Not Me.Color.Equals(.Color) Then Return False
                If Not Me.Exist.Equals(.Exist) Then Return False
                If Not Me.Status.Equals(.Status) Then Return False
                If Not Me.TemporaryRescue.Equals(.TemporaryRescue) Then Return False
                If Not Me.LevelPer.Equals(.LevelPer) Then Return False
            End With

            Return True
        End Function

#End Region

    End Class


    ''' <summary>
    ''' Typed CollectionBase list of CTonerStatus whose items are stored as Object in the inherited
    ''' List and cast back on read.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV54.Device.AdminInfo.PartStatus")> _
    Public Class CTonerStatusList
        Inherits CollectionBase

#Region " Method "

        Default Public Property Item(ByVal index As Integer) As CTonerStatus
            Get
                ' index must lie from 0 to Count - 1, or the underlying list throws
                ' ArgumentOutOfRangeException.
                Return CType(List(index), CTonerStatus)
            End Get

            Set(ByVal Value As CTonerStatus)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CTonerStatus) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove match through Object.Equals, which CTonerStatus does not
        ''' override, so an equal copy of a toner entry is not found.
        ''' </summary>
        Public Function IndexOf(ByVal value As CTonerStatus) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CTonerStatus)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CTonerStatus)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CTonerStatus) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Copies each toner entry in index order, so positions are kept and no entry is shared.
        ''' </summary>
        Public Function Copy() As CTonerStatusList
            Dim ret As New CTonerStatusList

            Dim i As Integer
            For i = 0 To Me.Count - 1
                ret.Add(Me.Item(i).Copy)
            Next

            Return ret
        End Function

        ''' <summary>
        ''' Nothing or a different Count gives False; otherwise entries are compared by index. Two
        ''' lists of the same colors in a different order compare unequal, and two empty lists are
        ''' equal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTonerStatusList) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            Else
                Dim i As Integer
                For i = 0 To Me.Count - 1
                    If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                        Return False
                    End If
                Next
                Return True
            End If


        End Function

#End Region


    End Class


    ''' <summary>
    ''' Describes the paper loaded in a tray: SizeCode and FeedDirection strings plus a
    ''' CCommonDimension held as its own object.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV54.Device.AdminInfo.PartStatus")> _
    Public Class CTrayStatusPaperSize

#Region " フィールド "

        ''' <summary>サイズコード値 (標準ペーパースケール No(7bit)/横 No(1byte)/縦No(1byte)/(J3-J1)(3bit)/(D7-D1)(7bit))</summary>
        Private mySizeCode As String = ""

        ''' <summary>寸法(幅と長さ)</summary>
        Private myDimension As New DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CCommonDimension

        ''' <summary>紙送り方向</summary>
        Private myFeedDirection As String = ""

#End Region

#Region " プロパティ "

        Public Property SizeCode() As String
            Get
                Return mySizeCode
            End Get
            Set(ByVal Value As String)
                mySizeCode = Value
            End Set
        End Property
        ''' <summary>
        ''' Must stay non-Nothing: Copy calls Dimension.Copy and Equals calls Dimension.Equals
        ''' without a check.
        ''' </summary>
        Public Property Dimension() As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CCommonDimension
            Get
                Return myDimension
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CCommonDimension)
                myDimension = Value
            End Set
        End Property
        Public Property FeedDirection() As String
            Get
                Return myFeedDirection
            End Get
            Set(ByVal Value As String)
                myFeedDirection = Value
            End Set
        End Property

#End Region

#Region " Method "

        ''' <summary>
        ''' Duplicates Dimension through CCommonDimension's own Copy instead of sharing the
        ''' reference; the two strings are copied by assignment.
        ''' </summary>
        Public Function Copy() As CTrayStatusPaperSize

            Dim ret As New CTrayStatusPaperSize
            With ret
                .SizeCode = Me.SizeCode
                .Dimension = Me.Dimension.Copy
                .FeedDirection = Me.FeedDirection

            End With
            Return ret

        End Function

        ''' <summary>
        ''' Compares SizeCode ordinally, then Dimension through CCommonDimension.Equals, then
        ''' FeedDirection, returning False at the first mismatch. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTrayStatusPaperSize) As Boolean

            With objInfo
                If Not Me.SizeCode.Equals(.SizeCode) Then Return False
                If Not Me.Dimension.Equals(.Dimension) Then Return False
                If Not Me.FeedDirection.Equals(.FeedDirection) Then Return False
            End With

            Return True
        End Function

#End Region

    End Class

End Namespace
