' Holds tray, PDL, report-print and output-unit parameters as classes that XmlSerializer can read
' and write. Each non-collection class starts every string at "" and every nested object as a new
' instance. Each offers Copy, which builds a duplicate, and an Equals overload that compares
' strings ordinally, hands nested objects to their own Equals, and stops at the first difference.
' A tray nests a paper size, which nests a dimension, and an output unit nests an output function;
' Copy and Equals follow these links down. The typed collections wrap CollectionBase: Copy
' duplicates their elements in order, and Equals compares counts and then elements position by
' position.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common

Namespace AdminSetting.DetailInfo.Parameter

    ''' <summary>
    ''' The XmlType attribute puts this type's XML in the namespace given. XmlSerializer needs the
    ''' public parameterless constructor and the read/write properties below. When it deserializes,
    ''' any element missing from the XML leaves the constructor's default in place.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObject.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CTray
        ''' <summary>
        ''' Every string field stores its text exactly as it is set, with no parsing or normalising.
        ''' Equals therefore treats "5" and "05", or "A4" and "a4", as different values.
        ''' </summary>
        Private myTrayID As String
        Private myType As String
        Private myName As String
        ''' <summary>
        ''' The constructor creates this nested object, and Copy and Equals call methods on it
        ''' without a null check. Setting PaperSize to Nothing makes both of those calls throw
        ''' NullReferenceException.
        ''' </summary>
        Private myPaperSize As CTrayUnitPaperSize
        Private myWide As String
        Private myMediaType As String
        ''' <summary>
        ''' Like myPaperSize, this starts as a new object and must stay non-Nothing for Copy and
        ''' Equals to work.
        ''' </summary>
        Private myCurrentLevel As CCommonPaperCurrentLevel

#Region "Property"
        Public Property TrayID() As String
            Get
                Return (Me.myTrayID)
            End Get
            Set(ByVal Value As String)
                Me.myTrayID = Value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return (Me.myType)
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return (Me.myName)
            End Get
            Set(ByVal Value As String)
                Me.myName = Value
            End Set
        End Property

        ''' <summary>
        ''' The setter keeps the reference it is given, so the caller and this tray share the same
        ''' paper-size object until Copy is used.
        ''' </summary>
        Public Property PaperSize() As CTrayUnitPaperSize
            Get
                Return (Me.myPaperSize)
            End Get
            Set(ByVal Value As CTrayUnitPaperSize)
                Me.myPaperSize = Value
            End Set
        End Property

        Public Property Wide() As String
            Get
                Return (Me.myWide)
            End Get
            Set(ByVal Value As String)
                Me.myWide = Value
            End Set
        End Property

        Public Property MediaType() As String
            Get
                Return (Me.myMediaType)
            End Get
            Set(ByVal Value As String)
                Me.myMediaType = Value
            End Set
        End Property

        Public Property CurrentLevel() As CCommonPaperCurrentLevel
            Get
                Return (Me.myCurrentLevel)
            End Get
            Set(ByVal Value As CCommonPaperCurrentLevel)
                Me.myCurrentLevel = Value
            End Set
        End Property

#End Region
#Region "Constructor"

        ''' <summary>
        ''' Strings start as "" rather than Nothing, and both nested objects are created here.
        ''' Because of this, Copy and Equals work on a new tray, and two new trays compare equal on
        ''' all string fields.
        ''' </summary>
        Public Sub New()
            Me.myTrayID = ""
            Me.myType = ""
            Me.myName = ""
            Me.myPaperSize = New CTrayUnitPaperSize
            Me.myWide = ""
            Me.myMediaType = ""
            Me.myCurrentLevel = New CCommonPaperCurrentLevel
        End Sub

        ''' <summary>
        ''' Strings are immutable, so assigning them shares no mutable state. PaperSize goes through
        ''' CTrayUnitPaperSize.Copy, so the new tray gets its own paper-size object; CurrentLevel
        ''' goes through its own Copy.
        ''' </summary>
        Public Function Copy() As CTray
            Dim objNewClass As New CTray
            With objNewClass
                .TrayID = Me.TrayID
                .Type = Me.Type
                .Name = Me.Name
                .PaperSize = Me.PaperSize.Copy()
                .Wide = Me.Wide
                .MediaType = Me.MediaType
                .CurrentLevel = Me.CurrentLevel.Copy()
            End With
            Copy = objNewClass
        End Function

#End Region
#Region "Public method"

        ''' <summary>
        ''' This overload accepts only a CTray; Object.Equals(Object) is not replaced, so
        ''' ArrayList-based lookups still compare references. Fields are checked in declaration
        ''' order and the first mismatch returns False. The objInfo argument must not be Nothing. A
        ''' Nothing string on the argument's side just gives False, while a Nothing string on this
        ''' side throws.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTray) As Boolean
            With objInfo
                If Me.TrayID.Equals(.TrayID) = False Then
                    Return (False)
                End If
                If Me.Type.Equals(.Type) = False Then
                    Return (False)
                End If
                If Me.Name.Equals(.Name) = False Then
                    Return (False)
                End If
                ' The call goes to CTrayUnitPaperSize.Equals, which in turn compares SizeCode,
                ' Dimension and FeedDirection.
                If Me.PaperSize.Equals(.PaperSize) = False Then
                    Return (False)
                End If
                If Me.Wide.Equals(.Wide) = False Then
                    Return (False)
                End If
                If Me.MediaType.Equals(.MediaType) = False Then
                    Return (False)
                End If
                If Me.CurrentLevel.Equals(.CurrentLevel) = False Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

#End Region

    End Class

    ''' <summary>
    ''' CollectionBase supplies Count, Clear, RemoveAt and an ArrayList store. Its validation throws
    ''' ArgumentNullException for Nothing on Add, Insert and the Item setter, so no element is ever
    ''' Nothing. XmlSerializer treats the class as a list through the Integer default Item and Add.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObject.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CTrayCollection
        Inherits System.Collections.CollectionBase

#Region "Property"

        ''' <summary>
        ''' The index must lie between 0 and Count - 1, or ArgumentOutOfRangeException is thrown.
        ''' The getter's CType throws InvalidCastException if something other than a CTray was
        ''' stored through the IList interface.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CTray
            Get
                Return (CType(Me.List(index), CTray))
            End Get
            Set(ByVal Value As CTray)
                Me.List(index) = Value
            End Set
        End Property

#End Region
#Region "Constructor"

        Public Sub New()
            MyBase.New()
        End Sub

#End Region
#Region "Public method - Collection"

        ''' <summary>
        ''' Returns the zero-based position of the new element, which equals the old Count: adding
        ''' to a collection of two trays returns 2.
        ''' </summary>
        Public Function Add(ByVal value As CTray) As Integer
            Return CType((Me.List.Add(value)), Integer)
        End Function

        ''' <summary>
        ''' ArrayList matches with Object.Equals, and CTray does not override it, so only the
        ''' identical instance is found. A Copy of an element with the same values gives -1;
        ''' Contains and Remove match in the same way.
        ''' </summary>
        Public Function IndexOf(ByVal value As CTray) As Integer
            Return Me.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' The index may range from 0 to Count inclusive; using Count appends, and each later
        ''' element moves up one place.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CTray)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Removes only the first element that is the same reference. If the tray is not in the
        ''' list, CollectionBase throws ArgumentException.
        ''' </summary>
        Public Sub Remove(ByVal value As CTray)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CTray) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' Each element is duplicated with CTray.Copy in the original order, so editing a tray in
        ''' the result leaves this collection unchanged. When Count is 0 the loop runs 0 To -1,
        ''' which has no passes, and an empty collection is returned.
        ''' </summary>
        Public Function Copy() As CTrayCollection
            Dim objNewClass As New CTrayCollection
            For nPos As Integer = 0 To Me.Count - 1
                objNewClass.Add(Me.Item(nPos).Copy)
            Next
            Copy = objNewClass
        End Function

        ''' <summary>
        ''' Nothing or a different Count returns False before any element is read. After that,
        ''' elements are compared by position, so order matters: with T1 and T2 unequal, [T1, T2]
        ''' against [T2, T1] fails at position 0. The argument's element calls Equals with this
        ''' collection's element as the parameter.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTrayCollection) As Boolean
            If objInfo Is Nothing Then
                Return (False)
            ElseIf objInfo.Count <> Me.Count Then
                Return (False)
            End If
            For nPos As Integer = 0 To Me.Count - 1
                If objInfo.Item(nPos).Equals(Me.Item(nPos)) = False Then
                    Return (False)
                End If
            Next
            Return (True)
        End Function

#End Region

    End Class

    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObject.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CPdlInfo
        Private myPdlType As String
        Private myVersion As String
        Private myControllerInfo As String

#Region "Property"

        Public Property PdlType() As String
            Get
                Return (Me.myPdlType)
            End Get
            Set(ByVal Value As String)
                Me.myPdlType = Value
            End Set
        End Property

        Public Property Version() As String
            Get
                Return (Me.myVersion)
            End Get
            Set(ByVal Value As String)
                Me.myVersion = Value
            End Set
        End Property

        Public Property ControllerInfo() As String
            Get
                Return (Me.myControllerInfo)
            End Get
            Set(ByVal Value As String)
                Me.myControllerInfo = Value
            End Set
        End Property

#End Region
#Region "Constructor"

        ''' <summary>
        ''' All three fields start as "", so two new instances compare equal and Equals can call
        ''' String.Equals on every field.
        ''' </summary>
        Public Sub New()
            Me.myPdlType = ""
            Me.myVersion = ""
            Me.myControllerInfo = ""
        End Sub

        ''' <summary>
        ''' All fields are strings, so copying them one by one gives an object that shares nothing
        ''' mutable with this one.
        ''' </summary>
        Public Function Copy() As CPdlInfo
            Dim objNewClass As New CPdlInfo
            With objNewClass
                .PdlType = Me.PdlType
                .Version = Me.Version
                .ControllerInfo = Me.ControllerInfo
            End With
            Copy = objNewClass
        End Function

#End Region
#Region "Public method"

        ''' <summary>
        ''' Compares the three strings ordinally, in order, returning at the first mismatch. The
        ''' objInfo argument must not be Nothing, because the first comparison reads its PdlType.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPdlInfo) As Boolean
            With objInfo
                If Me.PdlType.Equals(.PdlType) = False Then
                    Return (False)
                End If
                If Me.Version.Equals(.Version) = False Then
                    Return (False)
                End If
                If Me.ControllerInfo.Equals(.ControllerInfo) = False Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

#End Region

    End Class

    ''' <summary>
    ''' Has the same shape and rules as CTrayCollection. Elements are never Nothing, and IndexOf,
    ''' Contains and Remove match by reference.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObject.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CPdlInfoCollection
        Inherits System.Collections.CollectionBase

#Region "Property"

        Default Public Property Item(ByVal index As Integer) As CPdlInfo
            Get
                Return (CType(Me.List(index), CPdlInfo))
            End Get
            Set(ByVal Value As CPdlInfo)
                Me.List(index) = Value
            End Set
        End Property

#End Region
#Region "Constructor"

        Public Sub New()
            MyBase.New()
        End Sub

#End Region
#Region "Public method - Collection"

        Public Function Add(ByVal value As CPdlInfo) As Integer
            Return CType((Me.List.Add(value)), Integer)
        End Function

        Public Function IndexOf(ByVal value As CPdlInfo) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CPdlInfo)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CPdlInfo)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CPdlInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' Each element goes through CPdlInfo.Copy, so the copy holds new CPdlInfo objects in the
        ''' same order.
        ''' </summary>
        Public Function Copy() As CPdlInfoCollection
            Dim objNewClass As New CPdlInfoCollection
            For nPos As Integer = 0 To Me.Count - 1
                objNewClass.Add(Me.Item(nPos).Copy)
            Next
            Copy = objNewClass
        End Function

        ''' <summary>
        ''' Returns False when the argument is Nothing or the counts differ. Otherwise it compares
        ''' element by element with CPdlInfo.Equals at matching positions.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPdlInfoCollection) As Boolean
            If objInfo Is Nothing Then
                Return (False)
            ElseIf objInfo.Count <> Me.Count Then
                Return (False)
            End If
            For nPos As Integer = 0 To Me.Count - 1
                If objInfo.Item(nPos).Equals(Me.Item(nPos)) = False Then
                    Return (False)
                End If
            Next
            Return (True)
        End Function

#End Region

    End Class

    ''' <summary>
    ''' Unlike the other collections here, this one holds strings. String overrides Equals, so
    ''' IndexOf, Contains and Remove match by value: a different string instance with the same
    ''' characters is found. CollectionBase still rejects Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObject.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CReportPrintCollection
        Inherits System.Collections.CollectionBase

#Region "Property"

        ''' <summary>
        ''' CStr turns the stored object back into a String; for values that were added as strings
        ''' this only re-types them.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As String
            Get
                Return (CStr(Me.List(index)))
            End Get
            Set(ByVal Value As String)
                Me.List(index) = Value
            End Set
        End Property

#End Region
#Region "Constructor"

        Public Sub New()
            MyBase.New()
        End Sub

#End Region
#Region "Public method - Collection"

        Public Function Add(ByVal value As String) As Integer
            Return CType((Me.List.Add(value)), Integer)
        End Function

        Public Function IndexOf(ByVal value As String) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As String)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As String)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As String) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' The same string references are added to the new collection. Strings cannot change, so
        ''' the two collections stay independent, and only the list itself is new.
        ''' </summary>
        Public Function Copy() As CReportPrintCollection
            Dim objNewClass As New CReportPrintCollection
            For nPos As Integer = 0 To Me.Count - 1
                objNewClass.Add(Me.Item(nPos))
            Next
            Copy = objNewClass
        End Function

        ''' <summary>
        ''' String.Equals here is ordinal and case-sensitive: ["a", "b"] against ["a", "B"] passes
        ''' position 0 and returns False at position 1.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CReportPrintCollection) As Boolean
            If objInfo Is Nothing Then
                Return (False)
            ElseIf objInfo.Count <> Me.Count Then
                Return (False)
            End If
            For nPos As Integer = 0 To Me.Count - 1
                If objInfo.Item(nPos).Equals(Me.Item(nPos)) = False Then
                    Return (False)
                End If
            Next
            Return (True)
        End Function

#End Region

    End Class

    ''' <summary>
    ''' This is the nested paper-size object of CTray; CTray.Copy and CTray.Equals call into this
    ''' class's Copy and Equals.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObject.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CTrayUnitPaperSize
        Private mySizeCode As String
        Private myDimension As CCommonDimension
        Private myFeedDirection As String

#Region "Property"

        Public Property SizeCode() As String
            Get
                Return (Me.mySizeCode)
            End Get
            Set(ByVal Value As String)
                Me.mySizeCode = Value
            End Set
        End Property

        Public Property Dimension() As CCommonDimension
            Get
                Return (Me.myDimension)
            End Get
            Set(ByVal Value As CCommonDimension)
                Me.myDimension = Value
            End Set
        End Property

        Public Property FeedDirection() As String
            Get
                Return (Me.myFeedDirection)
            End Get
            Set(ByVal Value As String)
                Me.myFeedDirection = Value
            End Set
        End Property

#End Region
#Region "Constructor"

        Public Sub New()
            Me.mySizeCode = ""
            ' Dimension is created here because Copy and Equals call methods on it; it must not be
            ' replaced with Nothing later.
            Me.myDimension = New CCommonDimension
            Me.myFeedDirection = ""
        End Sub

        ''' <summary>
        ''' SizeCode and FeedDirection share their immutable strings, and Dimension is duplicated
        ''' through its own Copy.
        ''' </summary>
        Public Function Copy() As CTrayUnitPaperSize
            Dim objNewClass As New CTrayUnitPaperSize
            With objNewClass
                .SizeCode = Me.SizeCode
                .Dimension = Me.Dimension.Copy()
                .FeedDirection = Me.FeedDirection
            End With
            Copy = objNewClass
        End Function

#End Region
#Region "Public method"

        ''' <summary>
        ''' Checks SizeCode, then Dimension through its own Equals, then FeedDirection, and returns
        ''' False at the first difference. The objInfo argument must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTrayUnitPaperSize) As Boolean
            With objInfo
                If Me.SizeCode.Equals(.SizeCode) = False Then
                    Return (False)
                End If
                If Me.Dimension.Equals(.Dimension) = False Then
                    Return (False)
                End If
                If Me.FeedDirection.Equals(.FeedDirection) = False Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

#End Region

    End Class

    ''' <summary>
    ''' Pairs a name with one COutputFunction. Copy and Equals pass down to that object, so
    ''' OutputFunction must stay non-Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObject.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class COutputUnit
        Private myName As String
        Private myOutputFunction As COutputFunction

#Region "Property"

        Public Property Name() As String
            Get
                Return (Me.myName)
            End Get
            Set(ByVal Value As String)
                Me.myName = Value
            End Set
        End Property

        Public Property OutputFunction() As COutputFunction
            Get
                Return (Me.myOutputFunction)
            End Get
            Set(ByVal Value As COutputFunction)
                Me.myOutputFunction = Value
            End Set
        End Property

#End Region
#Region "Constructor"

        Public Sub New()
            Me.myName = ""
            Me.myOutputFunction = New COutputFunction
        End Sub

        ''' <summary>
        ''' OutputFunction.Copy creates a new COutputFunction holding the same strings, so the two
        ''' units do not share a settings object.
        ''' </summary>
        Public Function Copy() As COutputUnit
            Dim objNewClass As New COutputUnit
            With objNewClass
                .Name = Me.Name
                .OutputFunction = Me.OutputFunction.Copy()
            End With
            Copy = objNewClass
        End Function

#End Region
#Region "Public method"

        Public Overloads Function Equals(ByVal objInfo As COutputUnit) As Boolean
            With objInfo
                If Me.Name.Equals(.Name) = False Then
                    Return (False)
                End If
                ' Equality of the unit depends on all of the output function's string fields
                ' matching.
                If Me.OutputFunction.Equals(.OutputFunction) = False Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

#End Region

    End Class

    ''' <summary>
    ''' Holds the output settings as 21 independent strings. A field added here must also be added
    ''' to the constructor, Copy and Equals. Otherwise it starts as Nothing, Copy leaves it unset,
    ''' and Equals ignores it.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObject.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class COutputFunction
        Private myShift As String
        Private myMailBin As String
        Private myCornerStaple As String
        Private mySideStaple As String
        Private myCenterStaple As String
        Private myPunch2Point As String
        Private myPunch3Point As String
        Private myPunch4Point As String
        Private myCenterFold As String
        Private myMultiCenterFold As String
        Private myZFold As String
        Private myZigzagFold As String
        Private myLetterFold As String
        Private myMultiLetterFold As String
        Private myDoubleParallelFold As String
        Private myMagazineFolding As String
        Private myGateFold As String
        Private mySaddleStich As String
        Private myPerfectBinding As String
        Private myCoverInsert As String
        Private myTrimming As String

#Region "Property"

        Public Property Shift() As String
            Get
                Return (Me.myShift)
            End Get
            Set(ByVal Value As String)
                Me.myShift = Value
            End Set
        End Property

        Public Property MailBin() As String
            Get
                Return (Me.myMailBin)
            End Get
            Set(ByVal Value As String)
                Me.myMailBin = Value
            End Set
        End Property

        Public Property CornerStaple() As String
            Get
                Return (Me.myCornerStaple)
            End Get
            Set(ByVal Value As String)
                Me.myCornerStaple = Value
            End Set
        End Property

        Public Property SideStaple() As String
            Get
                Return (Me.mySideStaple)
            End Get
            Set(ByVal Value As String)
                Me.mySideStaple = Value
            End Set
        End Property

        Public Property CenterStaple() As String
            Get
                Return (Me.myCenterStaple)
            End Get
            Set(ByVal Value As String)
                Me.myCenterStaple = Value
            End Set
        End Property

        Public Property Punch2Point() As String
            Get
                Return (Me.myPunch2Point)
            End Get
            Set(ByVal Value As String)
                Me.myPunch2Point = Value
            End Set
        End Property

        Public Property Punch3Point() As String
            Get
                Return (Me.myPunch3Point)
            End Get
            Set(ByVal Value As String)
                Me.myPunch3Point = Value
            End Set
        End Property

        Public Property Punch4Point() As String
            Get
                Return (Me.myPunch4Point)
            End Get
            Set(ByVal Value As String)
                Me.myPunch4Point = Value
            End Set
        End Property

        Public Property CenterFold() As String
            Get
                Return (Me.myCenterFold)
            End Get
            Set(ByVal Value As String)
                Me.myCenterFold = Value
            End Set
        End Property

        Public Property MultiCenterFold() As String
            Get
                Return (Me.myMultiCenterFold)
            End Get
            Set(ByVal Value As String)
                Me.myMultiCenterFold = Value
            End Set
        End Property

        Public Property ZFold() As String
            Get
                Return (Me.myZFold)
            End Get
            Set(ByVal Value As String)
                Me.myZFold = Value
            End Set
        End Property

        Public Property ZigzagFold() As String
            Get
                Return (Me.myZigzagFold)
            End Get
            Set(ByVal Value As String)
                Me.myZigzagFold = Value
            End Set
        End Property

        Public Property LetterFold() As String
            Get
                Return (Me.myLetterFold)
            End Get
            Set(ByVal Value As String)
                Me.myLetterFold = Value
            End Set
        End Property

        Public Property MultiLetterFold() As String
            Get
                Return (Me.myMultiLetterFold)
            End Get
            Set(ByVal Value As String)
                Me.myMultiLetterFold = Value
            End Set
        End Property

        Public Property DoubleParallelFold() As String
            Get
                Return (Me.myDoubleParallelFold)
            End Get
            Set(ByVal Value As String)
                Me.myDoubleParallelFold = Value
            End Set
        End Property

        Public Property MagazineFolding() As String
            Get
                Return (Me.myMagazineFolding)
            End Get
            Set(ByVal Value As String)
                Me.myMagazineFolding = Value
            End Set
        End Property

        Public Property GateFold() As String
            Get
                Return (Me.myGateFold)
            End Get
            Set(ByVal Value As String)
                Me.myGateFold = Value
            End Set
        End Property

        Public Property SaddleStich() As String
            Get
                Return (Me.mySaddleStich)
            End Get
            Set(ByVal Value As String)
                Me.mySaddleStich = Value
            End Set
        End Property

        Public Property PerfectBinding() As String
            Get
                Return (Me.myPerfectBinding)
            End Get
            Set(ByVal Value As String)
                Me.myPerfectBinding = Value
            End Set
        End Property

        Public Property CoverInsert() As String
            Get
                Return (Me.myCoverInsert)
            End Get
            Set(ByVal Value As String)
                Me.myCoverInsert = Value
            End Set
        End Property

        Public Property Trimming() As String
            Get
                Return (Me.myTrimming)
            End Get
            Set(ByVal Value As String)
                Me.myTrimming = Value
            End Set
        End Property

#End Region
#Region "Constructor"

        ''' <summary>
        ''' Every one of the 21 settings starts as "", so a new instance has no Nothing field for
        ''' Equals to call a method on.
        ''' </summary>
        Public Sub New()
            Me.myShift = ""
            Me.myMailBin = ""
            Me.myCornerStaple = ""
            Me.mySideStaple = ""
            Me.myCenterStaple = ""
            Me.myPunch2Point = ""
            Me.myPunch3Point = ""
            Me.myPunch4Point = ""
            Me.myCenterFold = ""
            Me.myMultiCenterFold = ""
            Me.myZFold = ""
            Me.myZigzagFold = ""
            Me.myLetterFold = ""
            Me.myMultiLetterFold = ""
            Me.myDoubleParallelFold = ""
            Me.myMagazineFolding = ""
            Me.myGateFold = ""
            Me.mySaddleStich = ""
            Me.myPerfectBinding = ""
            Me.myCoverInsert = ""
            Me.myTrimming = ""
        End Sub

        ''' <summary>
        ''' Copies every field, so each string reference is shared, which is enough for immutable
        ''' strings. The result shares no object that can be changed.
        ''' </summary>
        Public Function Copy() As COutputFunction
            Dim objNewClass As New COutputFunction
            With objNewClass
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
            Copy = objNewClass
        End Function

#End Region
#Region "Public method"

        ''' <summary>
        ''' Compares the 21 fields in declaration order and returns at the first mismatch. If only
        ''' Trimming differs, all 20 earlier checks pass before the last one returns False. The
        ''' objInfo argument must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COutputFunction) As Boolean
            With objInfo
                If Me.Shift.Equals(.Shift) = False Then
                    Return (False)
                End If
                If Me.MailBin.Equals(.MailBin) = False Then
                    Return (False)
                End If
                If Me.CornerStaple.Equals(.CornerStaple) = False Then
                    Return (False)
                End If
                If Me.SideStaple.Equals(.SideStaple) = False Then
                    Return (False)
                End If
                If Me.CenterStaple.Equals(.CenterStaple) = False Then
                    Return (False)
                End If
                If Me.Punch2Point.Equals(.Punch2Point) = False Then
                    Return (False)
                End If
                If Me.Punch3Point.Equals(.Punch3Point) = False Then
                    Return (False)
                End If
                If Me.Punch4Point.Equals(.Punch4Point) = False Then
                    Return (False)
                End If
                If Me.CenterFold.Equals(.CenterFold) = False Then
                    Return (False)
                End If
                If Me.MultiCenterFold.Equals(.MultiCenterFold) = False Then
                    Return (False)
                End If
                If Me.ZFold.Equals(.ZFold) = False Then
                    Return (False)
                End If
                If Me.ZigzagFold.Equals(.ZigzagFold) = False Then
                    Return (False)
                End If
                If Me.LetterFold.Equals(.LetterFold) = False Then
                    Return (False)
                End If
                If Me.MultiLetterFold.Equals(.MultiLetterFold) = False Then
                    Return (False)
                End If
                If Me.DoubleParallelFold.Equals(.DoubleParallelFold) = False Then
                    Return (False)
                End If
                If Me.MagazineFolding.Equals(.MagazineFolding) = False Then
                    Return (False)
                End If
                If Me.GateFold.Equals(.GateFold) = False Then
                    Return (False)
                End If
                If Me.SaddleStich.Equals(.SaddleStich) = False Then
                    Return (False)
                End If
                If Me.PerfectBinding.Equals(.PerfectBinding) = False Then
                    Return (False)
                End If
                If Me.CoverInsert.Equals(.CoverInsert) = False Then
                    Return (False)
                End If
                If Me.Trimming.Equals(.Trimming) = False Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

#End Region

    End Class

End Namespace
