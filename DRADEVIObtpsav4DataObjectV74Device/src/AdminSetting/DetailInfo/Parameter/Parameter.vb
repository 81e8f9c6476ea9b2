Option Strict On
Option Explicit On

Imports System.Collections
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter

#Region " CTray "
    ''' <summary>
    '''     Tray
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="Tray")> _
    Public Class CTray
        ''' <summary>
        ''' Every field is set by the constructor to "" or to a new object. Copy and Equals call
        ''' methods on each field with no Nothing check, so setting a property to Nothing makes them
        ''' throw NullReferenceException.
        ''' </summary>
        Private myTrayID As String
        Private myType As String
        Private myName As String
        Private myPaperSize As CTrayUnitPaperSize
        Private myWide As String
        Private myMediaType As String
        Private myCurrentLevel As Common.CCommonPaperCurrentLevel
        Private myCustomPaperData As CCustomPaperData

        ''' <summary>
        '''     constant string of FixedTray (STIMPDEV-551)
        ''' </summary>
        Public Const TrayType_FixedTray As String = "FixedTray"
        ''' <summary>
        '''     constant string of UniversalTray (STIMPDEV-551)
        ''' </summary>
        Public Const TrayType_UniversalTray As String = "UniversalTray"
        ''' <summary>
        '''     constant string of Lct (STIMPDEV-551)
        ''' </summary>
        Public Const TrayType_Lct As String = "Lct"
        ''' <summary>
        '''     constant string of Lcc (STIMPDEV-551)
        ''' </summary>
        Public Const TrayType_Lcc As String = "Lcc"
        ''' <summary>
        '''     constant string of MultiManual (STIMPDEV-551)
        ''' </summary>
        Public Const TrayType_MultiManual As String = "MultiManual"

        '**********************************************************************
        ' Data declaration 
        '----------------------------------------------------------------------
        ' field name            : data type     :comment 
        '----------------------------------------------------------------------
        ' myTrayID              : String        :Property of TrayID
        ' myType                : String        :Property of Type
        ' myName                : String        :Property of Name
        ' myPaperSize           : CTrayUnitPaperSize   
        '                                       :Property of PaperSize
        ' myMediaType           : String        :Property of MediaType
        '**********************************************************************

        '**********************************************************************
        ' Property procedure
        '**********************************************************************
        Public Property TrayID() As String
            Get
                Return myTrayID
            End Get
            Set(ByVal Value As String)
                myTrayID = Value
            End Set
        End Property

        ''' <summary>
        ''' Equals compares this text ordinally. A value matches one of the TrayType_ constants only
        ''' when its case is exactly the same.
        ''' </summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        Public Property PaperSize() As CTrayUnitPaperSize
            Get
                Return myPaperSize
            End Get
            Set(ByVal Value As CTrayUnitPaperSize)
                myPaperSize = Value
            End Set
        End Property

        ' (ID#1122)start
        Public Property Wide() As String
            Get
                Return myWide
            End Get
            Set(ByVal Value As String)
                myWide = Value
            End Set
        End Property
        ' (ID#1122)end

        Public Property MediaType() As String
            Get
                Return myMediaType
            End Get
            Set(ByVal Value As String)
                myMediaType = Value
            End Set
        End Property

        Public Property CurrentLevel() As Common.CCommonPaperCurrentLevel
            Get
                Return myCurrentLevel
            End Get
            Set(ByVal Value As Common.CCommonPaperCurrentLevel)
                myCurrentLevel = Value
            End Set
        End Property

        Public Property CustomPaperData() As CCustomPaperData
            Get
                Return myCustomPaperData
            End Get
            Set(ByVal Value As CCustomPaperData)
                myCustomPaperData = Value
            End Set
        End Property

        '**********************************************************************
        ' Constructor procedure
        '**********************************************************************
        Public Sub New()
            'initialize all fields
            myTrayID = ""
            myType = ""
            myName = ""
            ' The object members are created here rather than left Nothing, because Copy and
            ' Equals call their methods directly. XmlSerializer keeps these defaults for elements
            ' absent from the input.
            myPaperSize = New CTrayUnitPaperSize()
            myWide = ""
            myMediaType = ""
            myCurrentLevel = New Common.CCommonPaperCurrentLevel()
            myCustomPaperData = New CCustomPaperData()

        End Sub

        '**********************************************************************
        ' Name              : Copy
        ' Function type     : CTray
        ' Behavior          : make copy object of myself.
        ' Parameter         : (in) 
        ' Return value      : Copied objects of myself.
        ' Common structures : N/A
        ' Remarks           : N/A
        '**********************************************************************
        Public Function Copy() As CTray
            ' Strings are assigned directly since they are immutable. The three object members go
            ' through their own Copy instead of handing over Me's reference.
            Dim objTray As CTray

            'generate instance
            objTray = New CTray()

            'copy all field
            With objTray
                ' Fields are read rather than properties. The getters return the fields unchanged,
                ' so the values are the same either way.
                .TrayID = myTrayID
                .Type = myType
                .Name = myName
                .PaperSize = myPaperSize.Copy()
                .Wide = myWide
                .MediaType = myMediaType
                .CurrentLevel = myCurrentLevel.Copy()
                .CustomPaperData = myCustomPaperData.Copy()
            End With

            'return copy object
            Return objTray

        End Function

        '**********************************************************************
        ' Name              : Equals
        ' Function type     : Boolean
        ' Behavior          : Determine whether the specified object is equal 
        '                     to myself. .
        ' Parameter         : (in) objInfo: Object to compare with myself
        ' Return value      : True: match / False: Not match
        ' Common structures : N/A
        ' Remarks           : N/A
        '**********************************************************************
        Public Function Equals(ByVal objInfo As CTray) As Boolean
            ' objInfo must not be Nothing, because the With block reads its properties directly.
            ' Fields are compared in declaration order and the first difference returns False.
            ' This overload is separate from Object.Equals, so calls through an Object reference
            ' and list lookups still compare by reference.
            Dim objOther As CTray

            'if all field are the same, return true.
            objOther = objInfo
            With objOther
                'check all field
                If Not (TrayID.Equals(.TrayID)) Then
                    Return False
                End If
                If Not (Type.Equals(.Type)) Then
                    Return False
                End If
                If Not (Name.Equals(.Name)) Then
                    Return False
                End If
                ' Delegates to CTrayUnitPaperSize.Equals, which also compares its Dimension. A
                ' difference in any nested field makes the trays unequal.
                If Not (PaperSize.Equals(.PaperSize)) Then
                    Return False
                End If
                If Not (Wide.Equals(.Wide)) Then
                    Return False
                End If
                If Not (MediaType.Equals(.MediaType)) Then
                    Return False
                End If
                If Not (CurrentLevel.Equals(.CurrentLevel)) Then
                    Return False
                End If
                If Not (CustomPaperData.Equals(.CustomPaperData)) Then
                    Return False
                End If
            End With

            'return value
            Return True

        End Function

    End Class

    ''' <summary>
    ''' A typed list of CTray. XmlSerializer writes a CollectionBase subclass through its Integer
    ''' indexer and reads it back through Add, so both must stay public with these signatures.
    ''' </summary>
    <XmlType(TypeName:="TrayList")> _
    Public Class CTrayCollection
        Inherits CollectionBase

        ''' <summary>
        ''' index must be from 0 to Count - 1; anything else throws ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CTray
            Get
                Return CType(List(index), CTray)
            End Get
            Set(ByVal Value As CTray)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the index at which the tray was stored, which is always Count before the call.
        ''' </summary>
        Public Function Add(ByVal value As CTray) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' CollectionBase.List finds items with Object.Equals, which CTray does not override.
        ''' IndexOf, Contains and Remove therefore match only the same instance, and a field-equal
        ''' tray made by Copy is not found.
        ''' </summary>
        Public Function IndexOf(ByVal value As CTray) As Integer
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' index may be from 0 to Count. Inserting at Count appends, and later items move up by
        ''' one.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CTray)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Removes the first occurrence only. CollectionBase throws ArgumentException when the
        ''' value is not in the list, for example when a copy is passed instead of the stored
        ''' instance.
        ''' </summary>
        Public Sub Remove(ByVal value As CTray)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CTray) As Boolean
            Return (List.Contains(value))
        End Function
        ''' <summary>
        ''' Each element goes through CTray.Copy in index order. The result has the same length and
        ''' order but does not hold Me's CTray references.
        ''' </summary>
        Public Function Copy() As CTrayCollection
            Dim objInfo As CTrayCollection

            objInfo = New CTrayCollection()

            For i As Integer = 0 To Count - 1
                objInfo.Add(Me(i).Copy())
            Next

            Return objInfo
        End Function

        ''' <summary>
        ''' The comparison is order-sensitive: two lists holding the same trays in a different order
        ''' are unequal. A Nothing argument gives False, and two empty lists are equal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTrayCollection) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Count - 1
                ' The other list's element is the receiver. Neither list may hold Nothing, or this
                ' call throws.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function


    End Class

#End Region

    ''' <summary>
    ''' XML type name PaperSize, used for CTray.PaperSize. All fields start as "" or a new object,
    ''' so Copy and Equals need no Nothing checks.
    ''' </summary>
    <XmlType(TypeName:="PaperSize")> _
    Public Class CTrayUnitPaperSize
        Private mySizeCode As String
        Private myDimension As Common.CCommonDimension
        Private myFeedDirection As String

        '**********************************************************************
        ' Data declaration 
        '----------------------------------------------------------------------
        ' field name            : data type     :comment 
        '----------------------------------------------------------------------
        ' mySizeCode            : String        :Property of SizeCode
        ' myDimension           : CCommonDimension
        '                                       :Property of Dimension( Common )
        ' myFeedDirection       : String        :Property of FeedDirection
        '**********************************************************************

        '**********************************************************************
        ' Property procedure
        '**********************************************************************
        Public Property SizeCode() As String
            Get
                Return mySizeCode
            End Get
            Set(ByVal Value As String)
                mySizeCode = Value
            End Set
        End Property

        Public Property Dimension() As Common.CCommonDimension
            Get
                Return myDimension
            End Get
            Set(ByVal Value As Common.CCommonDimension)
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

        '**********************************************************************
        ' Constructor procedure
        '**********************************************************************
        Public Sub New()
            'initialize all fields
            mySizeCode = ""
            ' Created here because Copy and Equals call Dimension's methods directly.
            myDimension = New Common.CCommonDimension()
            myFeedDirection = ""
        End Sub

        '**********************************************************************
        ' Name              : Copy
        ' Function type     : CTrayUnitPaperSize
        ' Behavior          : make copy object of myself.
        ' Parameter         : (in) 
        ' Return value      : Copied objects of myself.
        ' Common structures : N/A
        ' Remarks           : N/A
        '**********************************************************************
        Public Function Copy() As CTrayUnitPaperSize
            ' SizeCode and FeedDirection are shared strings. Dimension goes through its own Copy
            ' instead of handing over Me's reference.
            Dim objPaperSize As CTrayUnitPaperSize

            'generate instance
            objPaperSize = New CTrayUnitPaperSize()

            'copy all field
            With objPaperSize
                .SizeCode = mySizeCode
                .Dimension = myDimension.Copy()
                .FeedDirection = myFeedDirection
            End With

            'return copy object
            Return objPaperSize

        End Function

        '**********************************************************************
        ' Name              : Equals
        ' Function type     : Boolean
        ' Behavior          : Determine whether the specified object is equal 
        '                     to myself. .
        ' Parameter         : (in) objInfo: Object to compare with myself
        ' Return value      : True: match / False: Not match
        ' Common structures : N/A
        ' Remarks           : N/A
        '**********************************************************************
        Public Function Equals(ByVal objInfo As CTrayUnitPaperSize) As Boolean
            ' objInfo must not be Nothing. Comparison stops at the first differing field, and
            ' strings compare ordinally and case-sensitively.
            Dim objOther As CTrayUnitPaperSize

            'if all field are the same, return true.
            objOther = objInfo
            With objOther
                'check all field
                If Not (SizeCode.Equals(.SizeCode)) Then
                    Return False
                End If
                If Not (Dimension.Equals(.Dimension)) Then
                    Return False
                End If
                If Not (FeedDirection.Equals(.FeedDirection)) Then
                    Return False
                End If
            End With
            'return value
            Return True

        End Function

    End Class

#Region " CSsd "
    ''' <summary>
    '''     This class represents SSD configuration
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="Ssd")> _
    Public Class CSsd
        '**********************************************************************
        ' Data declaration 
        '----------------------------------------------------------------------
        ' field name            : data type     :comment 
        '----------------------------------------------------------------------
        ' m_SsdType           : String        :Property of SsdType
        '**********************************************************************

        Private m_SsdType As String

        ''' <summary>
        '''     Type of SSD
        ''' </summary>
        ''' <value>Type of SSD</value>
        ''' <returns>Type of SSD</returns>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="Type")> _
        Public Property SsdType() As String
            Get
                ' Serialized as the element Type, not SsdType, through the XmlElement attribute.
                ' Renaming the property leaves the XML unchanged; changing ElementName does not.
                Return m_SsdType
            End Get
            Set(ByVal Value As String)
                m_SsdType = Value
            End Set
        End Property

        '**********************************************************************
        ' Constructor procedure
        '**********************************************************************
        Public Sub New()
            'initialize all fields
            m_SsdType = ""
        End Sub

        '**********************************************************************
        ' Name              : Copy
        ' Function type     : CSsd
        ' Behavior          : make copy object of myself.
        ' Parameter         : (in) 
        ' Return value      : Copied objects of myself.
        ' Common structures : N/A
        ' Remarks           : N/A
        '**********************************************************************
        Public Function Copy() As CSsd
            Dim objSsd As CSsd

            'generate instance
            objSsd = New CSsd()

            'copy all field
            With objSsd
                ' Reads through the property, which returns the field unchanged.
                .SsdType = SsdType
            End With

            'return copy object
            Return objSsd

        End Function

        '**********************************************************************
        ' Name              : Equals
        ' Function type     : Boolean
        ' Behavior          : Determine whether the specified object is equal 
        '                     to myself. .
        ' Parameter         : (in) objInfo: Object to compare with myself
        ' Return value      : True: match / False: Not match
        ' Common structures : N/A
        ' Remarks           : N/A
        '**********************************************************************
        Public Function Equals(ByVal objInfo As CSsd) As Boolean
            ' objInfo must not be Nothing. A Nothing SsdType on this side throws, while on the
            ' other side it compares unequal.
            Dim objOther As CSsd

            'if all field are the same, return true.
            objOther = objInfo
            With objOther
                'check all field
                If Not (SsdType.Equals(.SsdType)) Then
                    Return False
                End If
            End With
            'return value
            Return True

        End Function

        '**********************************************************************
        ' Name              : GetSsdType
        ' Function type     : SsdType
        ' Behavior          : Gets the type of SSD
        ' Parameter         : (in) none
        '                   : (out) none
        '                   : (in, out)
        ' Return value      : Appropriate SSD type
        ' Common structures : N/A
        ' Remarks           : N/A
        '**********************************************************************
        Public Enum SsdTypeEnum
            ''' <summary>
            ''' These numbers are part of the public enum. Changing them changes the value of any
            ''' SsdTypeEnum that is stored or passed on as an integer.
            ''' </summary>
            Ssd512M = 0
            Ssd1G = 1
            SsdNothing = 2
        End Enum

        ''' <summary>
        ''' Turns the stored SsdType text into SsdTypeEnum. Nothing and the empty string both give
        ''' SsdNothing. Only the exact strings "512M" and "1G" reach the two named members, because
        ''' String.Equals compares ordinally and case-sensitively, so "1g" or " 1G" match neither
        ''' branch.
        ''' </summary>
        Public Function GetSsdType() As SsdTypeEnum

            ' Checked before the comparisons because a caller can set SsdType to Nothing. The
            ' constructor alone never leaves the field Nothing.
            If m_SsdType Is Nothing Then Return SsdTypeEnum.SsdNothing
            If m_SsdType.Length = 0 Then Return SsdTypeEnum.SsdNothing

            ' The literal is the receiver, so the comparison itself cannot throw on the field's
            ' value.
            If "512M".Equals(m_SsdType) Then
                Return SsdTypeEnum.Ssd512M
            ElseIf "1G".Equals(m_SsdType) Then
                Return SsdTypeEnum.Ssd1G
            End If
            Return SsdTypeEnum.SsdNothing

        End Function

    End Class
#End Region

#Region " COutputUnit "
    ''' <summary>
    ''' Output Unit object
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="Output")> _
    Public Class COutputUnit
        ' Output Unit name
        Private myName As String
        ' Output Function for output unit
        Private myOutputFunction As COutputFunction

        ''' <summary>
        ''' Name and OutputFunction are set by the constructor. Copy and Equals rely on both being
        ''' non-Nothing.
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
        ''' Written as the element Function. Function is a reserved word in Visual Basic, so the
        ''' property carries a different name and the attribute restores the XML name.
        ''' </summary>
        <XmlElement(ElementName:="Function")> _
        Public Property OutputFunction() As COutputFunction
            Get
                Return myOutputFunction
            End Get
            Set(ByVal Value As COutputFunction)
                myOutputFunction = Value
            End Set
        End Property

        ''' <summary>
        '''     Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            'initialize all fields
            myName = ""
            ' Created here because Copy and Equals call OutputFunction's methods directly.
            myOutputFunction = New COutputFunction()
        End Sub


        '**********************************************************************
        ' Name              : Copy
        ' Function type     : COutputUnit
        ' Behavior          : make copy object of myself.
        ' Parameter         : (in) 
        ' Return value      : Copied objects of myself.
        ' Common structures : N/A
        ' Remarks           : N/A
        '**********************************************************************
        Public Function Copy() As COutputUnit
            ' Name is a shared string. OutputFunction goes through its own Copy instead of handing
            ' over Me's reference.
            Dim objOutputUnit As COutputUnit

            'generate instance
            objOutputUnit = New COutputUnit()

            'copy all field
            With objOutputUnit
                .Name = Name
                .OutputFunction = OutputFunction.Copy()
            End With

            'return copy object
            Return objOutputUnit

        End Function

        '**********************************************************************
        ' Name              : Equals
        ' Function type     : Boolean
        ' Behavior          : Determine whether the specified object is equal 
        '                     to myself. .
        ' Parameter         : (in) objInfo: Object to compare with myself
        ' Return value      : True: match / False: Not match
        ' Common structures : N/A
        ' Remarks           : N/A
        '**********************************************************************
        Public Function Equals(ByVal objInfo As COutputUnit) As Boolean
            ' objInfo must not be Nothing. The name is compared first; the function is compared
            ' only when the names match.
            Dim objOther As COutputUnit

            'if all field are the same, return true.
            objOther = objInfo
            With objOther
                'check all field
                If Not (Name.Equals(.Name)) Then
                    Return False
                End If
                If Not (OutputFunction.Equals(.OutputFunction)) Then
                    Return False
                End If
            End With
            'return value
            Return True

        End Function

    End Class
#End Region

    ''' <summary>
    ''' XmlType sets only the namespace, so the type keeps its class name in XML. Changing the
    ''' namespace string changes the XML that is written and expected on read.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CPdlInfo
        Private myPdlType As String
        Private myVersion As String
        Private myControllerInfo As String

        '**********************************************************************
        ' Data declaration 
        '----------------------------------------------------------------------
        ' field name            : data type     :comment 
        '----------------------------------------------------------------------
        ' myPdlType          : String        :Property of PdlType
        ' myVersion          : String        :Property of Version
        ' myControllerInfo      : String        :Property of ControllerInfo
        '**********************************************************************

        '**********************************************************************
        ' Property procedure
        '**********************************************************************
        Public Property PdlType() As String
            Get
                Return myPdlType
            End Get
            Set(ByVal Value As String)
                myPdlType = Value
            End Set
        End Property

        Public Property Version() As String
            Get
                Return myVersion
            End Get
            Set(ByVal Value As String)
                myVersion = Value
            End Set
        End Property

        Public Property ControllerInfo() As String
            Get
                Return myControllerInfo
            End Get
            Set(ByVal Value As String)
                myControllerInfo = Value
            End Set
        End Property

        '**********************************************************************
        ' Constructor procedure
        '**********************************************************************
        Public Sub New()
            'initialize all fields
            myPdlType = ""
            ' All three start as "" so that Equals can call String.Equals on them without a
            ' Nothing check.
            myVersion = ""
            myControllerInfo = ""
        End Sub

        '**********************************************************************
        ' Name              : Copy
        ' Function type     : CPdlInfo
        ' Behavior          : make copy object of myself.
        ' Parameter         : (in) 
        ' Return value      : Copied objects of myself.
        ' Common structures : N/A
        ' Remarks           : N/A
        '**********************************************************************
        Public Function Copy() As CPdlInfo
            ' All members are strings, so assigning the references is enough for an independent
            ' copy.
            Dim objPdlInfo As CPdlInfo

            'generate instance
            objPdlInfo = New CPdlInfo()

            'copy all field
            With objPdlInfo
                .PdlType = myPdlType
                .Version = myVersion
                .ControllerInfo = myControllerInfo
            End With

            'return copy object
            Return objPdlInfo

        End Function

        '**********************************************************************
        ' Name              : Equals
        ' Function type     : Boolean
        ' Behavior          : Determine whether the specified object is equal 
        '                     to myself. .
        ' Parameter         : (in) objInfo: Object to compare with myself
        ' Return value      : True: match / False: Not match
        ' Common structures : N/A
        ' Remarks           : N/A
        '**********************************************************************
        Public Function Equals(ByVal objInfo As CPdlInfo) As Boolean
            ' objInfo must not be Nothing. Version is compared as text, so "1.0" and "1.00" are
            ' unequal.
            Dim objOther As CPdlInfo

            'if all field are the same, return true.
            objOther = objInfo
            With objOther
                'check all field
                If Not (PdlType.Equals(.PdlType)) Then
                    Return False
                End If
                If Not (Version.Equals(.Version)) Then
                    Return False
                End If
                If Not (ControllerInfo.Equals(.ControllerInfo)) Then
                    Return False
                End If
            End With
            'return value
            Return True

        End Function

    End Class


    ''' <summary>
    ''' A typed list of CPdlInfo. XmlSerializer uses the Integer indexer to write it and Add to read
    ''' it back.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CPdlInfoCollection
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As CPdlInfo
            Get
                Return CType(List(index), CPdlInfo)
            End Get
            Set(ByVal Value As CPdlInfo)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CPdlInfo) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' Lookups use Object.Equals, which CPdlInfo does not override. Only the same instance is
        ''' found, and Remove throws ArgumentException for a field-equal copy.
        ''' </summary>
        Public Function IndexOf(ByVal value As CPdlInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CPdlInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CPdlInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CPdlInfo) As Boolean
            Return (List.Contains(value))
        End Function
        ''' <summary>
        ''' Each element goes through CPdlInfo.Copy, so the result keeps the order and length but
        ''' not Me's references.
        ''' </summary>
        Public Function Copy() As CPdlInfoCollection
            Dim objInfo As CPdlInfoCollection

            objInfo = New CPdlInfoCollection()

            For i As Integer = 0 To Count - 1
                objInfo.Add(Me(i).Copy())
            Next

            Return objInfo
        End Function

        ''' <summary>
        ''' Order-sensitive, element by element. A Nothing argument gives False, and two empty lists
        ''' are equal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPdlInfoCollection) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function


    End Class

    ''' <summary>
    ''' A list of plain strings. XmlSerializer writes it through the indexer and reads it back
    ''' through Add, one element per string.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CReportPrintCollection
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As String
            Get
                Return CType(List(index), String)
            End Get
            Set(ByVal Value As String)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As String) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As String) As Integer
            ' Lookups in this list use String.Equals, so unlike the object lists, IndexOf,
            ' Contains and Remove match by value, ordinally and case-sensitively.
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As String)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As String)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As String) As Boolean
            Return (List.Contains(value))
        End Function
        Public Function Copy() As CReportPrintCollection
            Dim objInfo As CReportPrintCollection

            objInfo = New CReportPrintCollection()

            For i As Integer = 0 To Count - 1
                ' Strings are immutable, so adding the same reference gives the copy the same
                ' effect as a new string. No per-element Copy is needed.
                objInfo.Add(Me(i))
            Next

            Return objInfo
        End Function

        Public Function Equals(ByVal objInfo As CReportPrintCollection) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Count - 1
                ' The other list's element is the receiver. If that element is Nothing this call
                ' throws, while a Nothing on this side simply compares unequal.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function


    End Class

End Namespace


Namespace AdminSetting.InterfaceSetting
    ''' <summary>
    ''' Every field starts as "" or a new CWep. Copy and Equals call methods on them without Nothing
    ''' checks.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.InterfaceSetting")> _
    Public Class CWireless
        Private myEnable As String
        Private myType As String
        Private mySsid As String
        Private myChannel As String
        Private myMode As String
        Private myDataRate As String
        Private myAuthenticationType As String
        Private myMacAddress As String
        Private myTimeOut As String
        Private myWep As CWep

        '**********************************************************************
        ' Data declaration 
        '----------------------------------------------------------------------
        ' field name            : data type     :comment 
        '----------------------------------------------------------------------
        ' myEnable              : String        :Property of Enable
        ' myType                : String        :Property of Type
        ' mySsid                : String        :Property of Ssid
        ' myChannel             : String        :Property of Channel
        ' myMode                : String        :Property of Mode
        ' myDataRate            : String        :Property of DataRate
        ' myAuthenticationType  : String        :Property of AuthenticationType
        ' myMacAddress          : String        :Property of MacAddress
        ' myTimeOut             : String        :Property of TimeOut
        ' myWep                 : CWep      :Property of Wep
        '**********************************************************************

        '**********************************************************************
        ' Property procedure
        '**********************************************************************
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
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

        Public Property Ssid() As String
            Get
                Return mySsid
            End Get
            Set(ByVal Value As String)
                mySsid = Value
            End Set
        End Property

        Public Property Channel() As String
            Get
                Return myChannel
            End Get
            Set(ByVal Value As String)
                myChannel = Value
            End Set
        End Property

        Public Property Mode() As String
            Get
                Return myMode
            End Get
            Set(ByVal Value As String)
                myMode = Value
            End Set
        End Property

        Public Property DataRate() As String
            Get
                Return myDataRate
            End Get
            Set(ByVal Value As String)
                myDataRate = Value
            End Set
        End Property

        Public Property AuthenticationType() As String
            Get
                Return myAuthenticationType
            End Get
            Set(ByVal Value As String)
                myAuthenticationType = Value
            End Set
        End Property

        Public Property MacAddress() As String
            Get
                Return myMacAddress
            End Get
            Set(ByVal Value As String)
                myMacAddress = Value
            End Set
        End Property

        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property

        Public Property Wep() As CWep
            Get
                Return myWep
            End Get
            Set(ByVal Value As CWep)
                myWep = Value
            End Set
        End Property
        '**********************************************************************
        ' Constructor procedure
        '**********************************************************************
        Public Sub New()
            'initialize all fields
            myEnable = ""
            myType = ""
            mySsid = ""
            myChannel = ""
            myMode = ""
            myDataRate = ""
            myAuthenticationType = ""
            myMacAddress = ""
            myTimeOut = ""
            ' Created here because Copy and Equals call Wep's methods directly.
            myWep = New CWep()
        End Sub

        '**********************************************************************
        ' Name              : Copy
        ' Function type     : CWireless
        ' Behavior          : make copy object of myself.
        ' Parameter         : (in) 
        ' Return value      : Copied objects of myself.
        ' Common structures : N/A
        ' Remarks           : N/A
        '**********************************************************************
        Public Function Copy() As CWireless
            ' Strings are assigned directly. Only Wep goes through its own Copy, and with it the
            ' key list.
            Dim objWireless As CWireless

            'generate instance
            objWireless = New CWireless()

            'copy all field
            With objWireless
                ' Enable and Mode are read through their properties and the rest through fields.
                ' The getters return the fields unchanged, so all values are copied alike.
                .Enable = Enable
                .Type = myType
                .Ssid = mySsid
                .Channel = myChannel
                .Mode = Mode
                .DataRate = myDataRate
                .AuthenticationType = myAuthenticationType
                .MacAddress = myMacAddress
                .TimeOut = myTimeOut
                .Wep = myWep.Copy()
            End With

            'return copy object
            Return objWireless

        End Function

        '**********************************************************************
        ' Name              : Equals
        ' Function type     : Boolean
        ' Behavior          : Determine whether the specified object is equal 
        '                     to myself. .
        ' Parameter         : (in) objInfo: Object to compare with myself
        ' Return value      : True: match / False: Not match
        ' Common structures : N/A
        ' Remarks           : N/A
        '**********************************************************************
        Public Function Equals(ByVal objInfo As CWireless) As Boolean
            ' objInfo must not be Nothing. Fields are compared in declaration order and the first
            ' difference returns False.
            Dim objOther As CWireless

            'if all field are the same, return true.
            objOther = objInfo
            With objOther
                'check all field
                If Not (Enable.Equals(.Enable)) Then
                    Return False
                End If
                If Not (Type.Equals(.Type)) Then
                    Return False
                End If
                If Not (Ssid.Equals(.Ssid)) Then
                    Return False
                End If
                If Not (Channel.Equals(.Channel)) Then
                    Return False
                End If
                If Not (Mode.Equals(.Mode)) Then
                    Return False
                End If
                If Not (DataRate.Equals(.DataRate)) Then
                    Return False
                End If
                If Not (AuthenticationType.Equals(.AuthenticationType)) Then
                    Return False
                End If
                ' Compared as text, ordinally and case-sensitively, so the same address written in
                ' upper case and in lower case counts as a change.
                If Not (MacAddress.Equals(.MacAddress)) Then
                    Return False
                End If
                If Not (TimeOut.Equals(.TimeOut)) Then
                    Return False
                End If
                ' Includes the whole WEP key list, so a change to any key makes the wireless
                ' settings unequal.
                If Not (Wep.Equals(.Wep)) Then
                    Return False
                End If
            End With
            'return value
            Return True

        End Function
    End Class

    ''' <summary>
    ''' Has no members. Serialized, it gives an element with no content, and any two instances are
    ''' equal.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.InterfaceSetting")> _
    Public Class CIEEE1394
        '**********************************************************************
        ' Constructor procedure
        '**********************************************************************
        Public Sub New()

        End Sub

        '**********************************************************************
        ' Name              : Copy
        ' Function type     : CIEEE1394
        ' Behavior          : make copy object of myself.
        ' Parameter         : (in) 
        ' Return value      : Copied objects of myself.
        ' Common structures : N/A
        ' Remarks           : N/A
        '**********************************************************************
        Public Function Copy() As CIEEE1394
            ' There is no state to copy. The result is a new instance, distinct from Me, and it
            ' always compares equal to Me.
            Dim objParallel As CIEEE1394

            'generate instance
            objParallel = New CIEEE1394()

            'return copy object
            Return objParallel

        End Function

        '**********************************************************************
        ' Name              : Equals
        ' Function type     : Boolean
        ' Behavior          : Determine whether the specified object is equal 
        '                     to myself. .
        ' Parameter         : (in) objInfo: Object to compare with myself
        ' Return value      : True: match / False: Not match
        ' Common structures : N/A
        ' Remarks           : N/A
        '**********************************************************************
        Public Function Equals(ByVal objInfo As CIEEE1394) As Boolean
            ' CIEEE1394 has no fields, so this returns True for every argument, Nothing included.
            ' The empty With block never dereferences objOther.
            Dim objOther As CIEEE1394

            'if all field are the same, return true.
            objOther = objInfo
            With objOther

            End With
            'return value
            Return True

        End Function


    End Class

    ''' <summary>
    ''' Holds the WEP switch, the selected key and the key list. Every field starts as "" or a new
    ''' CKeyList.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.InterfaceSetting")> _
    Public Class CWep
        Private myEnable As String
        Private myUseKey As String
        Private myKeyList As CKeyList


        '**********************************************************************
        ' Data declaration 
        '----------------------------------------------------------------------
        ' field name            : data type     :comment 
        '----------------------------------------------------------------------
        ' myEnable              : String        :Property of Enable
        ' myUseKey              : String        :Property of UseKey
        ' myKeyList             : CKeyList      :Property of KeyList
        '**********************************************************************

        '**********************************************************************
        ' Property procedure
        '**********************************************************************
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property UseKey() As String
            Get
                Return myUseKey
            End Get
            Set(ByVal Value As String)
                myUseKey = Value
            End Set
        End Property

        Public Property KeyList() As CKeyList
            Get
                Return myKeyList
            End Get
            Set(ByVal Value As CKeyList)
                myKeyList = Value
            End Set
        End Property

        '**********************************************************************
        ' Constructor procedure
        '**********************************************************************
        Public Sub New()
            'initialize all fields
            myEnable = ""
            myUseKey = ""
            ' Created here because Copy and Equals call KeyList's methods directly.
            myKeyList = New CKeyList()
        End Sub

        '**********************************************************************
        ' Name              : Copy
        ' Function type     : CWep
        ' Behavior          : make copy object of myself.
        ' Parameter         : (in) 
        ' Return value      : Copied objects of myself.
        ' Common structures : N/A
        ' Remarks           : N/A
        '**********************************************************************
        Public Function Copy() As CWep
            Dim objWep As CWep

            'generate instance
            objWep = New CWep()

            'copy all field
            With objWep
                .Enable = myEnable
                .UseKey = myUseKey
                ' The key list goes through CKeyList.Copy, which copies each CKey, instead of
                ' handing over Me's reference.
                .KeyList = myKeyList.Copy()
            End With

            'return copy object
            Return objWep

        End Function

        '**********************************************************************
        ' Name              : Equals
        ' Function type     : Boolean
        ' Behavior          : Determine whether the specified object is equal 
        '                     to myself. .
        ' Parameter         : (in) objInfo: Object to compare with myself
        ' Return value      : True: match / False: Not match
        ' Common structures : N/A
        ' Remarks           : N/A
        '**********************************************************************
        Public Function Equals(ByVal objInfo As CWep) As Boolean
            ' objInfo must not be Nothing. The keys are compared in list order, so reordered keys
            ' count as unequal.
            Dim objOther As CWep

            'if all field are the same, return true.
            objOther = objInfo
            With objOther
                'check all field
                If Not (Enable.Equals(.Enable)) Then
                    Return False
                End If
                If Not (UseKey.Equals(.UseKey)) Then
                    Return False
                End If
                If Not (KeyList.Equals(.KeyList)) Then
                    Return False
                End If
            End With
            'return value
            Return True

        End Function
    End Class

    ''' <summary>
    ''' One WEP key entry. All four fields are strings, including Index and Length, and compare as
    ''' text.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.InterfaceSetting")> _
    Public Class CKey
        Private myIndex As String
        Private myType As String
        Private myLength As String
        ''' <summary>
        ''' The field name differs from the property name. XML uses the property name StringInfo.
        ''' </summary>
        Private myString As String

        '**********************************************************************
        ' Data declaration 
        '----------------------------------------------------------------------
        ' field name            : data type     :comment 
        '----------------------------------------------------------------------
        ' myIndex               : String        :Property of Index
        ' myType                : String        :Property of Type
        ' myLength              : String        :Property of Length
        ' myString              : String        :Property of StringInfo
        '**********************************************************************

        '**********************************************************************
        ' Property procedure
        '**********************************************************************
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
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

        Public Property Length() As String
            Get
                Return myLength
            End Get
            Set(ByVal Value As String)
                myLength = Value
            End Set
        End Property

        Public Property StringInfo() As String
            Get
                Return myString
            End Get
            Set(ByVal Value As String)
                myString = Value
            End Set
        End Property

        '******************************************************************
        ' Constructor procedure
        '******************************************************************
        Public Sub New()
            'initialize all fields
            myIndex = ""
            myType = ""
            myLength = ""
            myString = ""
        End Sub

        '**********************************************************************
        ' Name              : Copy
        ' Function type     : CKey
        ' Behavior          : make copy object of myself.
        ' Parameter         : (in) 
        ' Return value      : Copied objects of myself.
        ' Common structures : N/A
        ' Remarks           : N/A
        '**********************************************************************
        Public Function Copy() As CKey
            ' All members are strings, so assigning the references is enough for an independent
            ' copy.
            Dim obj As CKey

            'generate instance
            obj = New CKey()

            'copy all field
            With obj
                .Index = myIndex
                .Type = myType
                .Length = myLength
                .StringInfo = myString
            End With

            'return copy object
            Return obj

        End Function

        '**********************************************************************
        ' Name              : Equals
        ' Function type     : Boolean
        ' Behavior          : Determine whether the specified object is equal 
        '                     to myself. .
        ' Parameter         : (in) objInfo: Object to compare with myself
        ' Return value      : True: match / False: Not match
        ' Common structures : N/A
        ' Remarks           : N/A
        '**********************************************************************
        Public Function Equals(ByVal objInfo As CKey) As Boolean
            ' objInfo must not be Nothing. "1" and "01" in Index or Length are unequal because the
            ' comparison is textual.
            Dim obj As CKey

            'if all field are the same, return true.
            obj = objInfo
            With obj
                'check all field
                If Not (Index.Equals(.Index)) Then
                    Return False
                End If
                If Not (Type.Equals(.Type)) Then
                    Return False
                End If
                If Not (Length.Equals(.Length)) Then
                    Return False
                End If
                If Not (StringInfo.Equals(.StringInfo)) Then
                    Return False
                End If
            End With
            'return value
            Return True

        End Function


    End Class

    ''' <summary>
    ''' A typed list of CKey. XmlSerializer writes it through the indexer and reads it through Add,
    ''' so both must stay public.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.InterfaceSetting")> _
    Public Class CKeyList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As CKey
            Get
                Return CType(List(index), CKey)
            End Get
            Set(ByVal Value As CKey)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CKey) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' Lookups use Object.Equals, which CKey does not override, so only the stored instance
        ''' matches. Remove throws ArgumentException otherwise.
        ''' </summary>
        Public Function IndexOf(ByVal value As CKey) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CKey)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CKey)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CKey) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Copy is called without parentheses, which Visual Basic allows. Each key is copied in
        ''' index order.
        ''' </summary>
        Public Function Copy() As CKeyList
            Dim objInfo As CKeyList

            objInfo = New CKeyList()

            For Idx As Integer = 0 To Count - 1
                objInfo.Add(Me.Item(Idx).Copy)
            Next

            Return objInfo

        End Function

        ''' <summary>
        ''' Order-sensitive, element by element. A Nothing argument gives False, and two empty lists
        ''' are equal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CKeyList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For Idx As Integer = 0 To Count - 1
                If Not objInfo.Item(Idx).Equals(Me.Item(Idx)) Then
                    Return False
                End If
            Next

            Return True

        End Function

    End Class

    ''' <summary>
    ''' All fields start as "" so Copy and Equals work on a freshly constructed instance.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.InterfaceSetting")> _
    Public Class CParallel
        Private myEnable As String
        Private myMode As String
        Private myProductID As String
        Private myTimeOut As String

        '**********************************************************************
        ' Data declaration 
        '----------------------------------------------------------------------
        ' field name            : data type     :comment 
        '----------------------------------------------------------------------
        ' myEnable              : String        :Property of Enable
        ' myMode                : String        :Property of Mode
        ' myProductID           : String        :Property of ProductID
        ' myTimeOut             : String        :Property of TimeOut
        '**********************************************************************

        '**********************************************************************
        ' Property procedure
        '**********************************************************************
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property Mode() As String
            Get
                Return myMode
            End Get
            Set(ByVal Value As String)
                myMode = Value
            End Set
        End Property

        Public Property ProductID() As String
            Get
                Return myProductID
            End Get
            Set(ByVal Value As String)
                myProductID = Value
            End Set
        End Property

        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property

        '**********************************************************************
        ' Constructor procedure
        '**********************************************************************
        Public Sub New()
            'initialize all fields
            myEnable = ""
            myMode = ""
            myProductID = ""
            myTimeOut = ""
        End Sub

        '**********************************************************************
        ' Name              : Copy
        ' Function type     : CParallel
        ' Behavior          : make copy object of myself.
        ' Parameter         : (in) 
        ' Return value      : Copied objects of myself.
        ' Common structures : N/A
        ' Remarks           : N/A
        '**********************************************************************
        Public Function Copy() As CParallel
            ' All members are strings, so assigning the references gives an independent copy.
            Dim objParallel As CParallel

            'generate instance
            objParallel = New CParallel()

            'copy all field
            With objParallel
                .Enable = myEnable
                .Mode = myMode
                .ProductID = myProductID
                .TimeOut = myTimeOut
            End With

            'return copy object
            Return objParallel

        End Function

        '**********************************************************************
        ' Name              : Equals
        ' Function type     : Boolean
        ' Behavior          : Determine whether the specified object is equal 
        '                     to myself. .
        ' Parameter         : (in) objInfo: Object to compare with myself
        ' Return value      : True: match / False: Not match
        ' Common structures : N/A
        ' Remarks           : N/A
        '**********************************************************************
        Public Function Equals(ByVal objInfo As CParallel) As Boolean
            ' objInfo must not be Nothing. TimeOut is compared as text, not as a number.
            Dim objOther As CParallel

            'if all field are the same, return true.
            objOther = objInfo
            With objOther
                'check all field
                If Not (Enable.Equals(.Enable)) Then
                    Return False
                End If
                If Not (Mode.Equals(.Mode)) Then
                    Return False
                End If
                If Not (ProductID.Equals(.ProductID)) Then
                    Return False
                End If
                If Not (TimeOut.Equals(.TimeOut)) Then
                    Return False
                End If
            End With
            'return value
            Return True

        End Function


    End Class

    ''' <summary>
    ''' All fields start as "". Type and SpeedConfig are compared as text, so they match an
    ''' EthernetType_ or SpeedType_ constant only in the same case.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.InterfaceSetting")> _
    Public Class CEthernet
        ' STIMPDEV-551 情報登録の配列（EtherneInfo）の対応(STIMPATLEAST_without23)
        Private myEnable As String
        Private myType As String
        Private myMacAddress As String
        Private mySpeedConfig As String
        Private myCurrentSpeed As String
        Private myTimeOut As String

        ''' <summary>
        '''     constant string of Ethernet10_100BaseT (STIMPDEV-551)
        ''' </summary>
        Public Const EthernetType_10_100BaseT As String = "Ethernet10_100BaseT"
        ''' <summary>
        '''     constant string of Ethernet10_100_1000BaseT (STIMPDEV-551)
        ''' </summary>
        Public Const EthernetType_10_100_1000BaseT As String = "Ethernet10_100_1000BaseT"
        ''' <summary>
        '''     constant string of Ethernet100_1000BaseT (STIMPDEV-551)
        ''' </summary>
        Public Const EthernetType_100_1000BaseT As String = "Ethernet100_1000BaseT"
        ''' <summary>
        '''     constant string of AutoConfig (STIMPDEV-551)
        ''' </summary>
        Public Const SpeedType_AutoConfig As String = "AutoConfig"
        ''' <summary>
        '''     constant string of AutoConfig_100Mbps (STIMPDEV-551)
        ''' </summary>
        Public Const SpeedType_AutoConfig_100Mbps As String = "AutoConfig_100Mbps"
        ''' <summary>
        '''     constant string of Half_10Mbps (STIMPDEV-551)
        ''' </summary>
        Public Const SpeedType_Half_10Mbps As String = "Half_10Mbps"
        ''' <summary>
        '''     constant string of Full_10Mbps (STIMPDEV-551)
        ''' </summary>
        Public Const SpeedType_Full_10Mbps As String = "Full_10Mbps"
        ''' <summary>
        '''     constant string of Half_100Mbps (STIMPDEV-551)
        ''' </summary>
        Public Const SpeedType_Half_100Mbps As String = "Half_100Mbps"
        ''' <summary>
        '''     constant string of Full_100Mbps (STIMPDEV-551)
        ''' </summary>
        Public Const SpeedType_Full_100Mbps As String = "Full_100Mbps"
        ''' <summary>
        '''     constant string of Half_1Gbps (STIMPDEV-551)
        ''' </summary>
        Public Const SpeedType_Half_1Gbps As String = "Half_1Gbps"
        ''' <summary>
        '''     constant string of Full_1Gbps (STIMPDEV-551)
        ''' </summary>
        Public Const SpeedType_Full_1Gbps As String = "Full_1Gbps"

        '**********************************************************************
        ' Data declaration 
        '----------------------------------------------------------------------
        ' field name            : data type     :comment 
        '----------------------------------------------------------------------
        ' myEnable              : String        :Property of Enable
        ' myType                : String        :Property of Type
        ' myMacAddress          : String        :Property of MacAddress
        ' mySpeedConfig         : String        :Property of SpeedConfig
        ' myCurrentSpeed        : String        :Property of CurrentSpeed
        ' myTimeOut             : String        :Property of TimeOut
        '**********************************************************************

        '**********************************************************************
        ' Property procedure
        '**********************************************************************
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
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

        Public Property MacAddress() As String
            Get
                Return myMacAddress
            End Get
            Set(ByVal Value As String)
                myMacAddress = Value
            End Set
        End Property

        Public Property SpeedConfig() As String
            Get
                Return mySpeedConfig
            End Get
            Set(ByVal Value As String)
                mySpeedConfig = Value
            End Set
        End Property

        Public Property CurrentSpeed() As String
            Get
                Return myCurrentSpeed
            End Get
            Set(ByVal Value As String)
                myCurrentSpeed = Value
            End Set
        End Property

        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property

        '**********************************************************************
        ' Constructor procedure
        '**********************************************************************
        Public Sub New()
            'initialize all fields
            myEnable = ""
            myType = ""
            myMacAddress = ""
            mySpeedConfig = ""
            myCurrentSpeed = ""
            myTimeOut = ""
        End Sub

        '**********************************************************************
        ' Name              : Copy
        ' Function type     : CEthernet
        ' Behavior          : make copy object of myself.
        ' Parameter         : (in) 
        ' Return value      : Copied objects of myself.
        ' Common structures : N/A
        ' Remarks           : N/A
        '**********************************************************************
        Public Function Copy() As CEthernet
            ' All members are strings, so assigning the references gives an independent copy.
            Dim obj As CEthernet

            'generate instance
            obj = New CEthernet()

            'copy all field
            With obj
                .Enable = myEnable
                .Type = myType
                .MacAddress = myMacAddress
                .SpeedConfig = mySpeedConfig
                .CurrentSpeed = myCurrentSpeed
                .TimeOut = myTimeOut
            End With

            'return copy object
            Return obj

        End Function

        '**********************************************************************
        ' Name              : Equals
        ' Function type     : Boolean
        ' Behavior          : Determine whether the specified object is equal 
        '                     to myself. .
        ' Parameter         : (in) objInfo: Object to compare with myself
        ' Return value      : True: match / False: Not match
        ' Common structures : N/A
        ' Remarks           : N/A
        '**********************************************************************
        Public Function Equals(ByVal objInfo As CEthernet) As Boolean
            ' objInfo must not be Nothing. CurrentSpeed is part of the comparison, so a change in
            ' the reported speed alone makes two objects unequal.
            Dim obj As CEthernet

            'if all field are the same, return true.
            obj = objInfo
            With obj
                'check all field
                If Not (Enable.Equals(.Enable)) Then
                    Return False
                End If
                If Not (Type.Equals(.Type)) Then
                    Return False
                End If
                If Not (MacAddress.Equals(.MacAddress)) Then
                    Return False
                End If
                If Not (SpeedConfig.Equals(.SpeedConfig)) Then
                    Return False
                End If
                If Not (CurrentSpeed.Equals(.CurrentSpeed)) Then
                    Return False
                End If
                If Not (TimeOut.Equals(.TimeOut)) Then
                    Return False
                End If
            End With
            'return value
            Return True

        End Function

    End Class

    ''' <summary>
    ''' All fields start as "" so Copy and Equals need no Nothing checks.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.InterfaceSetting")> _
    Public Class CUSB
        Private myEnable As String
        Private myVersion As String
        Private myTimeOut As String


        '**********************************************************************
        ' Data declaration 
        '----------------------------------------------------------------------
        ' field name            : data type     :comment 
        '----------------------------------------------------------------------
        ' myEnable              : String        :Property of Enable
        ' myVersion             : String        :Property of Version
        ' myTimeOut             : String        :Property of TimeOut
        '**********************************************************************

        '**********************************************************************
        ' Property procedure
        '**********************************************************************
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property Version() As String
            Get
                Return myVersion
            End Get
            Set(ByVal Value As String)
                myVersion = Value
            End Set
        End Property

        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property

        '**********************************************************************
        ' Constructor procedure
        '**********************************************************************
        Public Sub New()
            'initialize all fields
            myEnable = ""
            myVersion = ""
            myTimeOut = ""
        End Sub

        '**********************************************************************
        ' Name              : Copy
        ' Function type     : CUSB
        ' Behavior          : make copy object of myself.
        ' Parameter         : (in) 
        ' Return value      : Copied objects of myself.
        ' Common structures : N/A
        ' Remarks           : N/A
        '**********************************************************************
        Public Function Copy() As CUSB
            ' All members are strings, so assigning the references gives an independent copy.
            Dim objUSB As CUSB

            'generate instance
            objUSB = New CUSB()

            'copy all field
            With objUSB
                .Enable = myEnable
                .Version = myVersion
                .TimeOut = myTimeOut
            End With

            'return copy object
            Return objUSB

        End Function

        '**********************************************************************
        ' Name              : Equals
        ' Function type     : Boolean
        ' Behavior          : Determine whether the specified object is equal 
        '                     to myself. .
        ' Parameter         : (in) objInfo: Object to compare with myself
        ' Return value      : True: match / False: Not match
        ' Common structures : N/A
        ' Remarks           : N/A
        '**********************************************************************
        Public Function Equals(ByVal objInfo As CUSB) As Boolean
            ' objInfo must not be Nothing. Version is compared as text.
            Dim objOther As CUSB

            'if all field are the same, return true.
            objOther = objInfo
            With objOther
                'check all field
                If Not (Enable.Equals(.Enable)) Then
                    Return False
                End If
                If Not (Version.Equals(.Version)) Then
                    Return False
                End If
                If Not (TimeOut.Equals(.TimeOut)) Then
                    Return False
                End If
            End With
            'return value
            Return True

        End Function

    End Class

    ''' <summary>
    ''' Token ring
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.InterfaceSetting")> _
    Public Class CTokenRing
        ''' <summary>
        ''' Same fields and rules as CEthernet: every field starts as "" and is compared as text.
        ''' </summary>
        Private myEnable As String
        Private myType As String
        Private myMacAddress As String
        Private mySpeedConfig As String
        Private myCurrentSpeed As String
        Private myTimeOut As String

        '**********************************************************************
        ' Data declaration 
        '----------------------------------------------------------------------
        ' field name            : data type     :comment 
        '----------------------------------------------------------------------
        ' myEnable              : String        :Property of Enable
        ' myType                : String        :Property of Type
        ' myMacAddress          : String        :Property of MacAddress
        ' mySpeedConfig         : String        :Property of SpeedConfig
        ' myCurrentSpeed        : String        :Property of CurrentSpeed
        ' myTimeOut             : String        :Property of TimeOut
        '**********************************************************************

        '**********************************************************************
        ' Property procedure
        '**********************************************************************
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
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

        Public Property MacAddress() As String
            Get
                Return myMacAddress
            End Get
            Set(ByVal Value As String)
                myMacAddress = Value
            End Set
        End Property

        Public Property SpeedConfig() As String
            Get
                Return mySpeedConfig
            End Get
            Set(ByVal Value As String)
                mySpeedConfig = Value
            End Set
        End Property

        Public Property CurrentSpeed() As String
            Get
                Return myCurrentSpeed
            End Get
            Set(ByVal Value As String)
                myCurrentSpeed = Value
            End Set
        End Property

        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property

        '**********************************************************************
        ' Constructor procedure
        '**********************************************************************
        Public Sub New()
            'initialize all fields
            myEnable = ""
            myType = ""
            myMacAddress = ""
            mySpeedConfig = ""
            myCurrentSpeed = ""
            myTimeOut = ""
        End Sub

        '**********************************************************************
        ' Name              : Copy
        ' Function type     : CTokenRing
        ' Behavior          : make copy object of myself.
        ' Parameter         : (in) 
        ' Return value      : Copied objects of myself.
        ' Common structures : N/A
        ' Remarks           : N/A
        '**********************************************************************
        Public Function Copy() As CTokenRing
            ' All members are strings, so assigning the references gives an independent copy.
            Dim objTokenRing As CTokenRing

            'generate instance
            objTokenRing = New CTokenRing()

            'copy all field
            With objTokenRing
                .Enable = myEnable
                .Type = myType
                .MacAddress = myMacAddress
                .SpeedConfig = mySpeedConfig
                .CurrentSpeed = myCurrentSpeed
                .TimeOut = myTimeOut
            End With

            'return copy object
            Return objTokenRing

        End Function

        '**********************************************************************
        ' Name              : Equals
        ' Function type     : Boolean
        ' Behavior          : Determine whether the specified object is equal 
        '                     to myself. .
        ' Parameter         : (in) objInfo: Object to compare with myself
        ' Return value      : True: match / False: Not match
        ' Common structures : N/A
        ' Remarks           : N/A
        '**********************************************************************
        Public Function Equals(ByVal objInfo As CTokenRing) As Boolean
            ' objInfo must not be Nothing. Fields are compared in declaration order and the first
            ' difference returns False.
            Dim objOther As CTokenRing

            'if all field are the same, return true.
            objOther = objInfo
            With objOther
                'check all field
                If Not (Enable.Equals(.Enable)) Then
                    Return False
                End If
                If Not (Type.Equals(.Type)) Then
                    Return False
                End If
                If Not (MacAddress.Equals(.MacAddress)) Then
                    Return False
                End If
                If Not (SpeedConfig.Equals(.SpeedConfig)) Then
                    Return False
                End If
                If Not (CurrentSpeed.Equals(.CurrentSpeed)) Then
                    Return False
                End If
                If Not (TimeOut.Equals(.TimeOut)) Then
                    Return False
                End If
            End With
            'return value
            Return True

        End Function


    End Class

End Namespace
