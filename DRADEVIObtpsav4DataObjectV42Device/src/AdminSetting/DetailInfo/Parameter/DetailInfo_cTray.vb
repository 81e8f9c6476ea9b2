' Models paper trays as three types that work together: CTray for one tray, CTrayCollection for an
' ordered list of trays, and CTrayUnitPaperSize for a tray's paper size. Each Copy builds a new
' object member by member and calls Copy on nested objects. Copying a collection therefore copies
' every tray along with its paper size and current level. Equals follows the same nesting: it
' compares strings ordinally, hands nested objects to their own Equals, and compares the
' collection position by position.
Namespace AdminSetting.DetailInfo.Parameter
<Xml.Serialization.XmlType("Tray")> _
Public Class CTray
    Private myTrayID As String = ""
    Private myType As String = ""
    Private myName As String = ""
    ''' <summary>
    ''' Nested objects start as new instances so Copy and Equals can call into them on a new tray.
    ''' Setting either one to Nothing makes those calls throw.
    ''' </summary>
    Private myPaperSize As New CTrayUnitPaperSize
    Private myWide As String = ""
    Private myMediaType As String = ""
    Private myCurrentLevel As New DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CCommonPaperCurrentLevel

    ''' <summary>
    ''' These are suggested values for Type. Nothing in this class checks Type against them, so any
    ''' string is stored and compared as given.
    ''' </summary>
    Public Const TrayType_FixedTray As String = "FixedTray"
    Public Const TrayType_UniversalTray As String = "UniversalTray"
    Public Const TrayType_Lct As String = "Lct"
    Public Const TrayType_Lcc As String = "Lcc"
    Public Const TrayType_MultiManual As String = "MultiManual"

    ''' <summary>
    ''' Trayʼn
    ''' </summary>
    Public Property TrayID() As String
        Get
            Return myTrayID
        End Get
        Set(ByVal Value As String)
            myTrayID = Value
        End Set
    End Property

    ''' <summary>
    ''' Traỹ
    ''' </summary>
    Public Property Type() As String
        Get
            Return myType
        End Get
        Set(ByVal Value As String)
            myType = Value
        End Set
    End Property

    ''' <summary>
    ''' Tray
    ''' </summary>
    Public Property Name() As String
        Get
            Return myName
        End Get
        Set(ByVal Value As String)
            myName = Value
        End Set
    End Property

    ''' <summary>
    ''' [PaperSize]
    ''' </summary>
    Public Property PaperSize() As CTrayUnitPaperSize
        Get
            Return myPaperSize
        End Get
        Set(ByVal Value As CTrayUnitPaperSize)
            myPaperSize = Value
        End Set
    End Property

    Public Property Wide() As String
        Get
            Return myWide
        End Get
        Set(ByVal Value As String)
            myWide = Value
        End Set
    End Property

    Public Property MediaType() As String
        Get
            Return myMediaType
        End Get
        Set(ByVal Value As String)
            myMediaType = Value
        End Set
    End Property

    ''' <summary>
    ''' [CurrentLevel]
    ''' </summary>
    Public Property CurrentLevel() As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CCommonPaperCurrentLevel
        Get
            Return myCurrentLevel
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CCommonPaperCurrentLevel)
            myCurrentLevel = Value
        End Set
    End Property

    ''' <summary>
    ''' Class Constructor.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Copy constructor.
    ''' </summary>
    Public Function Copy() As CTray
        ' Fields are copied in declaration order. Strings can be shared because they cannot
        ' change, while PaperSize and CurrentLevel go through their own Copy.
        Dim objInfo As New CTray
        With objInfo
            .TrayID = TrayID
            .Type = Type
            .Name = Name
            .PaperSize = PaperSize.Copy()
            .Wide = Wide
            .MediaType = MediaType
            .CurrentLevel = CurrentLevel.Copy()
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' List equality comparer.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CTray) As Boolean
        With objInfo
            ' Comparison stops at the first differing member, so a tray that differs only in
            ' MediaType still runs the ID, type, name, size and width checks first. The IDs "1"
            ' and "01" count as different.
            If TrayID.Equals(.TrayID) = False Then Return False
            If Type.Equals(.Type) = False Then Return False
            If Name.Equals(.Name) = False Then Return False
            If PaperSize.Equals(.PaperSize) = False Then Return False
            If Wide.Equals(.Wide) = False Then Return False
            If MediaType.Equals(.MediaType) = False Then Return False
            If CurrentLevel.Equals(.CurrentLevel) = False Then Return False
        End With
        Return True
    End Function

End Class

'***********************************************************************
'   CTrayCollection
'***********************************************************************
<Xml.Serialization.XmlType("TrayList")> _
Public Class CTrayCollection
    Inherits System.Collections.CollectionBase

    Default Public Property Item(ByVal index As Integer) As CTray
        Get
            ' CollectionBase refuses Nothing on add, insert and set, so a tray read here is never
            ' Nothing and Copy and Equals can call into it directly.
            Return CType(List(index), CTray)
        End Get
        Set(ByVal value As CTray)
            List(index) = value
        End Set
    End Property

    Public Function Add(ByVal value As CTray) As Integer
        Return (List.Add(value))
    End Function

    Public Function IndexOf(ByVal value As CTray) As Integer
        ' IndexOf, Remove and Contains use Object.Equals, which CTray does not override. They
        ' therefore find only the same tray instance, never an equal copy.
        Return (List.IndexOf(value))
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CTray)
        List.Insert(index, CType(value, CTray))
    End Sub

    Public Sub Remove(ByVal value As CTray)
        List.Remove(CType(value, CTray))
    End Sub

    Public Function Contains(ByVal value As CTray) As Boolean
        Return (List.Contains(value))
    End Function

    ''' <summary>
    ''' Each tray goes through CTray.Copy in index order, so the copy shares no tray object with
    ''' this collection.
    ''' </summary>
    Public Overloads Function Copy() As CTrayCollection
        Dim objInfo As New CTrayCollection
        For intIndex As Integer = 0 To Count - 1
            objInfo.Add(Me.Item(intIndex).Copy)
        Next
        Return objInfo
    End Function

    Public Overloads Function Equals(ByVal objInfo As CTrayCollection) As Boolean
        If objInfo Is Nothing Then Return False
        ' The counts must match before the loop, which keeps every index valid for both lists.
        ' Trays are then compared by position, so the same trays in a different order compare
        ' unequal.
        If objInfo.Count <> Count Then Return False
        For intIndex As Integer = 0 To Count - 1
            If objInfo(intIndex).Equals(Me.Item(intIndex)) = False Then Return False
        Next
        Return True
    End Function

End Class

'-----------------------------------------------------------------------
'   Tray detail
'-----------------------------------------------------------------------
<Xml.Serialization.XmlType("PaperSize")> _
Public Class CTrayUnitPaperSize
    Private mySizeCode As String = ""
    ''' <summary>
    ''' Created up front so Copy and Equals can call into Dimension on a new paper size.
    ''' </summary>
    Private myDimension As New DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CCommonDimension
    Private myFeedDirection As String = ""

    Public Property SizeCode() As String
        Get
            Return mySizeCode
        End Get
        Set(ByVal Value As String)
            mySizeCode = Value
        End Set
    End Property

    ''' <summary>
    ''' [Dimension]
    ''' </summary>
    Public Property Dimension() As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CCommonDimension
        Get
            Return myDimension
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CCommonDimension)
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

    ''' <summary>
    ''' Class Constructor.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Copy constructor.
    ''' </summary>
    Public Function Copy() As CTrayUnitPaperSize
        Dim objInfo As New CTrayUnitPaperSize
        With objInfo
            .SizeCode = SizeCode
            .Dimension = Dimension.Copy()
            .FeedDirection = FeedDirection
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' List equality comparer.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CTrayUnitPaperSize) As Boolean
        With objInfo
            ' SizeCode and FeedDirection compare ordinally, and Dimension compares through
            ' CCommonDimension's own Equals. The first mismatch returns False.
            If SizeCode.Equals(.SizeCode) = False Then Return False
            If Dimension.Equals(.Dimension) = False Then Return False
            If FeedDirection.Equals(.FeedDirection) = False Then Return False
        End With
        Return True
    End Function
End Class

End Namespace
