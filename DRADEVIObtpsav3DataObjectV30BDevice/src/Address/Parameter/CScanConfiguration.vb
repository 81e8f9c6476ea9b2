' Holds the scan settings stored for an address entry. On/off flags and levels are kept as text.
' Choices such as special original mode, file format, output page mode and catalog shot are named
' text values. Orientation, image, size, resolution, zoom, erase, binding and book copy are nested
' objects created along with each instance. Copy, Equals and SetDefault each walk all members in
' the same order and delegate to each nested object's own Copy, Equals or SetDefault. The flag
' fields hold Boolean-convertible text for XML, and the XmlIgnore Is* properties give a Boolean
' view of those same fields.
Imports PSLibrary.Constant
Imports System.Runtime.InteropServices
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Enums
Imports System
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization

Namespace Address.Parameter
    	<Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30B.Device.Address.Parameter")>
    	Public Class CScanConfiguration

    		''' <summary>
    		''' Duplex Mode for TIFF MHP
    		''' true  : Both side
    		''' false : One side
    		''' </summary>
    		''' <remarks></remarks>
    		Public Const Duplex_BothSide = True
    		''' <summary>
    		''' These constants are Boolean, not text; assigning one to DuplexMode stores its String
    		''' conversion, "True" or "False".
    		''' </summary>
    		Public Const Duplex_OneSide = False
    		''' <summary>
    		''' Assigning False to a String field stores the text "False", so this flag starts as
    		''' "False" rather than empty; CoverAndDuplex and Mirror start the same way.
    		''' </summary>
    		Private myDuplexMode As String = False
    		Public Property DuplexMode() As String
    			Get
    				Return myDuplexMode
    			End Get
    			Set(ByVal Value As String)
    				myDuplexMode = Value
    			End Set
    		End Property

    		''' <summary>
    		''' Cover and Duplex 
    		''' ON : true
    		''' OFF: false
    		''' </summary>
    		''' <remarks></remarks>
    		Private myCoverAndDuplex As String = False
    		Public Property CoverAndDuplex() As String
    			Get
    				Return myCoverAndDuplex
    			End Get
    			Set(ByVal Value As String)
    				myCoverAndDuplex = Value
    			End Set
    		End Property

    		''' <summary>
    		''' Divided reading
    		''' </summary>
    		Private myDividedReading As String = ""
    		''' <summary>
    		''' DividedReading starts empty, unlike DuplexMode. Reading IsDividedReading before a
    		''' value is set tries to convert the empty string to Boolean and raises
    		''' InvalidCastException.
    		''' </summary>
    		Public Property DividedReading() As String
    			Get
    				Return myDividedReading
    			End Get
    			Set(ByVal Value As String)
    				myDividedReading = Value
    			End Set
    		End Property

    		''' <summary>
    		''' Document Thickness
    		''' </summary>
    		Private myThick As String = ""
    		Public Property Thick() As String
    			Get
    				Return myThick
    			End Get
    			Set(ByVal Value As String)
    				myThick = Value
    			End Set
    		End Property

    		''' <summary>
    		''' Mirror Image
    		''' </summary>
    		Private myMirror As String = False
    		Public Property Mirror() As String
    			Get
    				Return myMirror
    			End Get
    			Set(ByVal Value As String)
    				myMirror = Value
    			End Set
    		End Property

    		''' <summary>
    		''' Negative/Positive Reverse level
    		''' 0-7
    		''' </summary>
    		Private myNegPosReverse As String = ""
    		''' <summary>
    		''' The documented 0-7 level is stored as text. Through IsNegPosReverse, any nonzero
    		''' number such as "3" reads as True, and setting that property stores "True" or "False"
    		''' in place of the level.
    		''' </summary>
    		Public Property NegPosReverse() As String
    			Get
    				Return myNegPosReverse
    			End Get
    			Set(ByVal Value As String)
    				myNegPosReverse = Value
    			End Set
    		End Property

    		''' <summary>
    		''' No image area erase
    		''' 1-13
    		''' </summary>
    		Private myNoImageAreaErase As String = ""
    		''' <summary>
    		''' The documented range is 1-13. IsNoImageAreaErase works on the same field, so writing
    		''' a Boolean there replaces the number.
    		''' </summary>
    		Public Property NoImageAreaErase() As String
    			Get
    				Return myNoImageAreaErase
    			End Get
    			Set(ByVal Value As String)
    				myNoImageAreaErase = Value
    			End Set
    		End Property

    		''' <summary>
    		''' The scan range of image (Copy only)
    		''' </summary>
    		Private myFullRangeImage As String = ""
    		Public Property FullRangeImage() As String
    			Get
    				Return myFullRangeImage
    			End Get
    			Set(ByVal Value As String)
    				myFullRangeImage = Value
    			End Set
    		End Property

    		''' <summary>
    		''' Done Stamp (Copy only)
    		''' </summary>
    		Private myDoneStamp As String = ""
    		Public Property DoneStamp() As String
    			Get
    				Return myDoneStamp
    			End Get
    			Set(ByVal Value As String)
    				myDoneStamp = Value
    			End Set
    		End Property


    		''' <summary>
    		''' Original Orientation Object
    		''' </summary>
    		Private myOriginalOrientation As New COriginalOrientation()
    		''' <summary>
    		''' Nested objects are created along with the instance and stay non-Nothing unless a
    		''' setter stores Nothing. Copy, Equals and SetDefault call into them without checking.
    		''' </summary>
    		Public Property OriginalOrientation() As COriginalOrientation
    			Get
    				Return myOriginalOrientation
    			End Get
    			Set(ByVal Value As COriginalOrientation)
    				myOriginalOrientation = Value
    			End Set
    		End Property

    		''' <summary>
    		''' Original Image class
    		''' </summary>
    		''' <remarks></remarks>
    		Private myOriginalImage As New COriginalImage()
    		Public Property OriginalImage() As COriginalImage
    			Get
    				Return myOriginalImage
    			End Get
    			Set(ByVal Value As COriginalImage)
    				myOriginalImage = Value
    			End Set
    		End Property

    		''' <summary>
    		''' Original Size class
    		''' </summary>
    		''' <remarks></remarks>
    		Private myOriginalSize As New COriginalSize()
    		Public Property OriginalSize() As COriginalSize
    			Get
    				Return myOriginalSize
    			End Get
    			Set(ByVal Value As COriginalSize)
    				myOriginalSize = Value
    			End Set
    		End Property

    		''' <summary>
    		''' Special Original Mode type.
    		''' "ZFold"        : Z-Fold
    		''' "LongOrigin"   : Long Origin
    		''' "MixedOrigin"  : Mixed Origin
    		''' "None"         : None
    		''' </summary>
    		''' <remarks></remarks>
    		''' 
    		Public Const SpacialOrigin_ZFold = "ZFold"
    		Public Const SpacialOrigin_LongOrigin = "LongOrigin"
    		Public Const SpacialOrigin_MixedOrigin = "MixedOrigin"
    		Public Const SpacialOrigin_None = "None"
    		''' <summary>
    		''' This starts empty, while SetDefault writes SpacialOrigin_None, so a new instance and
    		''' a reset one differ here.
    		''' </summary>
    		Private mySpecialOriginModeType As String = ""
    		Public Property SpecialOriginModeType() As String
    			Get
    				Return mySpecialOriginModeType
    			End Get
    			Set(ByVal Value As String)
    				mySpecialOriginModeType = Value
    			End Set
    		End Property


    		''' <summary>
    		''' Resolution class
    		''' </summary>
    		''' <remarks></remarks>
    		Private myResolution As New CResolution()
    		''' <summary>
    		''' SetDefault on this CResolution resets its CDpi in place and sets its Type to
    		''' Dpi200x200.
    		''' </summary>
    		Public Property Resolution() As CResolution
    			Get
    				Return myResolution
    			End Get
    			Set(ByVal Value As CResolution)
    				myResolution = Value
    			End Set
    		End Property

    		''' <summary>
    		''' output file format(PDF,TIFF or JPEG)
    		''' Value indicates Service Name of Address Format
    		''' </summary>
    		''' <remarks></remarks>
    		Public Const ScanType_Jpeg = "Jpeg"
    		Public Const ScanType_CompactPdf = "CompactPdf"
    		Public Const ScanFaxType_Pdf = "Pdf"
    		Public Const IfaxType_TiffS = "TiffS"
    		Public Const IfaxType_TiffF = "TiffF"
    		Public Const IfaxType_TiffJ = "TiffJ"

         Public Const FaxIfaxType_Tiff = "Tiff"

    		''' <summary>
    		''' FileFormat starts as Jpeg, the same value SetDefault writes; the constants above
    		''' list the names it takes.
    		''' </summary>
    		Private myFileFormat As String = ScanType_Jpeg
    		Public Property FileFormat() As String
    			Get
    				Return myFileFormat
    			End Get
    			Set(ByVal Value As String)
    				myFileFormat = Value
    			End Set
    		End Property

    		''' <summary>
    		''' Output page mode
    		''' "PerPage"   : Output each page in each file
    		''' "AllPage"   : Output all page in one file
    		''' </summary>
    		''' <remarks></remarks>
    		''' 
    		Public Const OutputPageMode_PerPage = "PerPage"
    		Public Const OutputPageMode_AllPage = "AllPage"
    		''' <summary>
    		''' OutputPageMode starts empty, while SetDefault writes PerPage.
    		''' </summary>
    		Private myOutputPageMode As String = ""
    		Public Property OutputPageMode() As String
    			Get
    				Return myOutputPageMode
    			End Get
    			Set(ByVal Value As String)
    				myOutputPageMode = Value
    			End Set
    		End Property

    		''' <summary>
    		''' Zoom class
    		''' </summary>
    		''' <remarks></remarks>
    		Private myZoom As New CZoom()
    		Public Property Zoom() As CZoom
    			Get
    				Return myZoom
    			End Get
    			Set(ByVal Value As CZoom)
    				myZoom = Value
    			End Set
    		End Property

    		''' <summary>
    		''' Original Erase class
    		''' </summary>
    		''' <remarks></remarks>
    		Private myOriginalErase As New COriginalErase()
    		Public Property OriginalErase() As COriginalErase
    			Get
    				Return myOriginalErase
    			End Get
    			Set(ByVal Value As COriginalErase)
    				myOriginalErase = Value
    			End Set
    		End Property

    		''' <summary>
    		''' Bind class
    		''' </summary>
    		''' <remarks></remarks>
    		Private myBind As New CBind()
    		Public Property Bind() As CBind
    			Get
    				Return myBind
    			End Get
    			Set(ByVal Value As CBind)
    				myBind = Value
    			End Set
    		End Property

    		''' <summary>
    		''' Book Copy class
    		''' </summary>
    		''' <remarks></remarks>
    		Private myBookCopy As New CBookCopy()
    		Public Property BookCopy() As CBookCopy
    			Get
    				Return myBookCopy
    			End Get
    			Set(ByVal Value As CBookCopy)
    				myBookCopy = Value
    			End Set
    		End Property

    		''' <summary>
    		''' Catalog
    		''' </summary>
    		''' <remarks></remarks>
    		Private myCatalogShot As String = "Off"
    		''' <summary>
    		''' CatalogShot holds the text "Off" at construction and after SetDefault rather than
    		''' Boolean text, and it has no Is* property.
    		''' </summary>
    		Public Property CatalogShot() As String
    			Get
    				Return myCatalogShot
    			End Get
    			Set(ByVal Value As String)
    				myCatalogShot = Value
    			End Set
    		End Property


    		''' <summary>
    		''' Clone
    		''' </summary>
    		''' <returns></returns>
    		''' <remarks></remarks>
    		Public Function Copy() As CScanConfiguration
    			' The new instance first builds its own nested objects, and these are then
    			' replaced by copies of this instance's. String members are assigned directly
    			' because strings are immutable.
    			Dim objInfo As New CScanConfiguration()
    			With objInfo
    				.DuplexMode = DuplexMode
    				.CoverAndDuplex = CoverAndDuplex
    				.DividedReading = DividedReading
    				.Thick = Thick
    				.Mirror = Mirror
    				.NegPosReverse = NegPosReverse
    				.NoImageAreaErase = NoImageAreaErase
    				.FullRangeImage = FullRangeImage
    				.DoneStamp = DoneStamp
    				' Each nested member is set to the result of its own Copy rather than to this
    				' instance's reference.
    				.OriginalOrientation = OriginalOrientation.Copy()
    				.OriginalImage = OriginalImage.Copy()
    				.OriginalSize = OriginalSize.Copy()
    				.SpecialOriginModeType = SpecialOriginModeType
    				.Resolution = Resolution.Copy()
    				.FileFormat = FileFormat
    				.OutputPageMode = OutputPageMode
    				.Zoom = Zoom.Copy()
    				.OriginalErase = OriginalErase.Copy()
    				.Bind = Bind.Copy()
    				.BookCopy = BookCopy.Copy()
    				.CatalogShot = CatalogShot
    			End With

    			Return objInfo
    		End Function

    		''' <summary>
    		''' Equals function
    		''' </summary>
    		''' <param name="objInfo"></param>
    		''' <returns></returns>
    		''' <remarks></remarks>
    		Public Overloads Function Equals(ByVal objInfo As CScanConfiguration) As Boolean
    			' Members are compared in the same order as in Copy, stopping at the first
    			' difference. Text is compared ordinally and case-sensitively, so "False" and
    			' "false" differ. objInfo and every member compared here must be non-Nothing.
    			With objInfo
    				If Not DuplexMode.Equals(.DuplexMode) Then
    					Return False
    				End If
    				If Not CoverAndDuplex.Equals(.CoverAndDuplex) Then
    					Return False
    				End If
    				If Not DividedReading.Equals(.DividedReading) Then
    					Return False
    				End If
    				If Not Thick.Equals(.Thick) Then
    					Return False
    				End If
    				If Not Mirror.Equals(.Mirror) Then
    					Return False
    				End If
    				If Not NegPosReverse.Equals(.NegPosReverse) Then
    					Return False
    				End If
    				If Not NoImageAreaErase.Equals(.NoImageAreaErase) Then
    					Return False
    				End If
    				If Not FullRangeImage.Equals(.FullRangeImage) Then
    					Return False
    				End If
    				If Not DoneStamp.Equals(.DoneStamp) Then
    					Return False
    				End If
    				' Nested members are compared through their own Equals; for example,
    				' Resolution compares its CDpi and then its Type.
    				If Not OriginalOrientation.Equals(.OriginalOrientation) Then
    					Return False
    				End If
    				If Not OriginalImage.Equals(.OriginalImage) Then
    					Return False
    				End If
    				If Not OriginalSize.Equals(.OriginalSize) Then
    					Return False
    				End If
    				If Not SpecialOriginModeType.Equals(.SpecialOriginModeType) Then
    					Return False
    				End If
    				If Not Resolution.Equals(.Resolution) Then
    					Return False
    				End If
    				If Not FileFormat.Equals(.FileFormat) Then
    					Return False
    				End If
    				If Not OutputPageMode.Equals(.OutputPageMode) Then
    					Return False
    				End If
    				If Not Zoom.Equals(.Zoom) Then
    					Return False
    				End If
    				If Not OriginalErase.Equals(.OriginalErase) Then
    					Return False
    				End If
    				If Not Bind.Equals(.Bind) Then
    					Return False
    				End If
    				If Not BookCopy.Equals(.BookCopy) Then
    					Return False
    				End If
    				If Not CatalogShot.Equals(.CatalogShot) Then
    					Return False
    				End If
    			End With

    			Return True
    		End Function

    		''' <summary>
    		''' Set to default value
    		''' </summary>
    		''' <remarks></remarks>
    		Public Sub SetDefault()
    			' False is stored as the text "False" in each of these nine flags, so every Is*
    			' property reads False after SetDefault. This includes NegPosReverse and
    			' NoImageAreaErase, whose numeric levels become "False".
    			myDuplexMode = False
    			myCoverAndDuplex = False
    			myDividedReading = False
    			myThick = False
    			myMirror = False
    			myNegPosReverse = False
    			myNoImageAreaErase = False
    			myFullRangeImage = False
    			myDoneStamp = False
    			' Nested objects are reset in place rather than replaced, so references to them
    			' taken earlier see the defaults.
    			myOriginalOrientation.SetDefault()
    			myOriginalImage.SetDefault()
    			myOriginalSize.SetDefault()
    			' The text choices are set to their named constants: None here, then Jpeg, PerPage
    			' and "Off" below.
    			mySpecialOriginModeType = SpacialOrigin_None
    			myResolution.SetDefault()
    			myFileFormat = ScanType_Jpeg
    			myOutputPageMode = OutputPageMode_PerPage
    			myZoom.SetDefault()
    			myOriginalErase.SetDefault()
    			myBind.SetDefault()
    			myBookCopy.SetDefault()
    			myCatalogShot = "Off"
    		End Sub

    		''' <summary>
    		''' XmlIgnore keeps this Boolean view out of the XML. The getter converts the stored
    		''' text, where "True", "False" or a number is accepted and nonzero reads as True. The
    		''' setter writes "True" or "False" into the same field that DuplexMode serializes.
    		''' </summary>
    		<Xml.Serialization.XmlIgnore()>
    		Public Property IsDuplexMode() As Boolean
    			Get
    				Return myDuplexMode
    			End Get
    			Set(ByVal Value As Boolean)
    				myDuplexMode = Value
    			End Set
    		End Property

    		''' <summary>
    		''' CoverAndDuplex starts as "False", so this reads False even before any value is set.
    		''' </summary>
    		<Xml.Serialization.XmlIgnore()>
    		Public Property IsCoverAndDuplex() As Boolean
    			Get
    				Return myCoverAndDuplex
    			End Get
    			Set(ByVal Value As Boolean)
    				myCoverAndDuplex = Value
    			End Set
    		End Property

    		''' <summary>
    		''' This uses the same conversion as IsDuplexMode. FullRangeImage starts empty, so this
    		''' getter needs a value set first.
    		''' </summary>
    		<Xml.Serialization.XmlIgnore()>
    		Public Property IsFullRangeImage() As Boolean
    			Get
    				Return myFullRangeImage
    			End Get
    			Set(ByVal Value As Boolean)
    				myFullRangeImage = Value
    			End Set
    		End Property

    		''' <summary>
    		''' Thick starts empty; once it is set through this property it holds "True" or "False".
    		''' </summary>
    		<Xml.Serialization.XmlIgnore()>
    		Public Property IsThick() As Boolean
    			Get
    				Return myThick
    			End Get
    			Set(ByVal Value As Boolean)
    				myThick = Value
    			End Set
    		End Property

    		''' <summary>
    		''' Setting this replaces any stored 0-7 level with "True" or "False".
    		''' </summary>
    		<Xml.Serialization.XmlIgnore()>
    		Public Property IsNegPosReverse() As Boolean
    			Get
    				Return myNegPosReverse
    			End Get
    			Set(ByVal Value As Boolean)
    				myNegPosReverse = Value
    			End Set
    		End Property

    		<Xml.Serialization.XmlIgnore()>
    		Public Property IsNoImageAreaErase() As Boolean
    			Get
    				Return myNoImageAreaErase
    			End Get
    			Set(ByVal Value As Boolean)
    				myNoImageAreaErase = Value
    			End Set
    		End Property

    		<Xml.Serialization.XmlIgnore()>
    		Public Property IsDividedReading() As Boolean
    			Get
    				Return myDividedReading
    			End Get
    			Set(ByVal Value As Boolean)
    				myDividedReading = Value
    			End Set
    		End Property

    		''' <summary>
    		''' DoneStamp starts empty, so it must be set before this is read.
    		''' </summary>
    		<Xml.Serialization.XmlIgnore()>
    		Public Property IsDoneStamp() As Boolean
    			Get
    				Return myDoneStamp
    			End Get
    			Set(ByVal Value As Boolean)
    				myDoneStamp = Value
    			End Set
    		End Property

    		''' <summary>
    		''' Mirror starts as "False", so this reads False on a new instance without any setup.
    		''' </summary>
    		<Xml.Serialization.XmlIgnore()>
    		Public Property IsMirror() As Boolean
    			Get
    				Return myMirror
    			End Get
    			Set(ByVal Value As Boolean)
    				myMirror = Value
    			End Set
    		End Property
    	End Class
End Namespace
