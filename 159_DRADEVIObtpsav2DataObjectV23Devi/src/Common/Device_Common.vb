' Defines the small data records shared under the DataObjectV23.Device.Common XML namespace. Most
' classes hold only string fields; CCommonObtainCondition nests two CCommonOffsetRange records,
' and CCommonPositionAdjust nests a horizontal and a vertical record. Every class follows one
' pattern: an XmlType attribute, a public parameterless constructor, read/write properties that
' XmlSerializer can fill, a Copy that builds a new instance through the properties, and a typed
' Equals that compares property by property and returns at the first difference. The two nesting
' classes copy and compare by calling the child's own Copy and Equals, so both operations recurse
' into their children.
Namespace Common
#Region "CCommonCommonGUIFlg"
    ''' <summary>
    ''' Five independent string settings. No format is applied, so any text, including "", is stored
    ''' and compared exactly as given.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.Common")> _
    Public Class CCommonCommonGUIFlg
        ''' <summary>
        ''' Every field starts as "" rather than Nothing, so Equals can call String.Equals on a
        ''' freshly built instance without throwing.
        ''' </summary>
        Private myUsingCommonGui As String = ""
        Private myShowSaveCheck As String = ""
        Private myUserChecked As String = ""
        Private myTitle As String = ""
        Private myLanguage As String = ""

#Region "Property"

        ''' <summary>
        ''' The getter returns the field by assigning to the property name. The setter stores the
        ''' value unchecked, so setting Nothing here makes a later Equals on this instance throw
        ''' NullReferenceException.
        ''' </summary>
        Public Property UsingCommonGui() As String
            Get
                UsingCommonGui = myUsingCommonGui
            End Get
            Set(ByVal value As String)
                myUsingCommonGui = value
            End Set
        End Property

        Public Property ShowSaveCheck() As String
            Get
                ShowSaveCheck = myShowSaveCheck
            End Get
            Set(ByVal value As String)
                myShowSaveCheck = value
            End Set
        End Property

        Public Property UserChecked() As String
            Get
                UserChecked = myUserChecked
            End Get
            Set(ByVal value As String)
                myUserChecked = value
            End Set
        End Property

        Public Property Title() As String
            Get
                Title = myTitle
            End Get
            Set(ByVal value As String)
                myTitle = value
            End Set
        End Property

        Public Property Language() As String
            Get
                Language = myLanguage
            End Get
            Set(ByVal value As String)
                myLanguage = value
            End Set
        End Property

#End Region

        ' New関数
#Region "Constructor"
        ''' <summary>
        ''' The body is empty because the field initializers already set every member. A public
        ''' parameterless constructor is also what XmlSerializer uses to create the object before it
        ''' assigns properties.
        ''' </summary>
        Public Sub New()

        End Sub
#End Region

#Region "Copy"
        ' Copy関数
        Public Function Copy() As CCommonCommonGUIFlg
            ' Copies through the public properties. String is immutable, so sharing the references
            ' gives an independent clone: setting Title on the copy leaves the original's Title
            ' unchanged.
            Dim objInfo As New CCommonCommonGUIFlg
            With objInfo
                .UsingCommonGui = UsingCommonGui
                .ShowSaveCheck = ShowSaveCheck
                .UserChecked = UserChecked
                .Title = Title
                .Language = Language

            End With
            Copy = objInfo
        End Function
#End Region

#Region "Equals"
        ' Equals関数
        Public Overloads Function Equals(ByVal objInfo As CCommonCommonGUIFlg) As Boolean
            ' String.Equals is ordinal and case-sensitive, so Language "ja" and "JA" differ, and
            ' so do "1" and " 1". A Nothing objInfo throws NullReferenceException at the first
            ' member read inside With instead of returning False. This overload does not override
            ' Object.Equals(Object), so code holding the instance as Object still compares
            ' references.
            With objInfo
                ' Checks run in property order. If UsingCommonGui differs, the function returns
                ' False and the other four values are never read.
                If Not UsingCommonGui.Equals(.UsingCommonGui) Then
                    Equals = False
                    Exit Function
                End If

                If Not ShowSaveCheck.Equals(.ShowSaveCheck) Then
                    Equals = False
                    Exit Function
                End If

                If Not UserChecked.Equals(.UserChecked) Then
                    Equals = False
                    Exit Function
                End If

                If Not Title.Equals(.Title) Then
                    Equals = False
                    Exit Function
                End If

                If Not Language.Equals(.Language) Then
                    Equals = False
                    Exit Function
                End If

            End With
            ' Reached only when all five pairs matched.
            Return True
        End Function
#End Region

    End Class
#End Region

#Region "CCommonCreateCondition"
    ''' <summary>
    ''' Two string flags. The AutoInfo property is backed by a field named differently;
    ''' XmlSerializer names the element after the property, so it appears as AutoInfo.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.Common")> _
    Public Class CCommonCreateCondition
        Private myAuto As String = ""
        Private myOverWrite As String = ""

#Region "Property"

        Public Property AutoInfo() As String
            Get
                AutoInfo = myAuto
            End Get
            Set(ByVal value As String)
                myAuto = value
            End Set
        End Property

        Public Property OverWrite() As String
            Get
                OverWrite = myOverWrite
            End Get
            Set(ByVal value As String)
                myOverWrite = value
            End Set
        End Property

#End Region

        ' New関数
#Region "Constructor"
        Public Sub New()

        End Sub
#End Region

#Region "Copy"
        ' Copy関数
        Public Function Copy() As CCommonCreateCondition
            ' Both members are strings, so this shallow field copy already yields an independent
            ' object.
            Dim objInfo As New CCommonCreateCondition
            With objInfo
                .AutoInfo = AutoInfo
                .OverWrite = OverWrite

            End With
            Copy = objInfo
        End Function
#End Region

#Region "Equals"
        ' Equals関数
        Public Overloads Function Equals(ByVal objInfo As CCommonCreateCondition) As Boolean
            With objInfo
                ' Worked case: AutoInfo "1" and OverWrite "0" against "1" and "1". The first check
                ' passes, the second fails, and the result is False.
                If Not AutoInfo.Equals(.AutoInfo) Then
                    Equals = False
                    Exit Function
                End If

                If Not OverWrite.Equals(.OverWrite) Then
                    Equals = False
                    Exit Function
                End If

            End With
            Return True
        End Function
#End Region
    End Class
#End Region

#Region "CCommonDeleteFlg"
    ''' <summary>
    ''' Both values are kept as text, so "1" and "01" compare unequal even though they parse to the
    ''' same number.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.Common")> _
    Public Class CCommonDeleteFlg
        Private myDeleteAll As String = ""
        Private myDeleteNo As String = ""

#Region "Property"

        Public Property DeleteAll() As String
            Get
                DeleteAll = myDeleteAll
            End Get
            Set(ByVal value As String)
                myDeleteAll = value
            End Set
        End Property

        Public Property DeleteNo() As String
            Get
                DeleteNo = myDeleteNo
            End Get
            Set(ByVal value As String)
                myDeleteNo = value
            End Set
        End Property

#End Region

        ' New関数
#Region "Constructor"
        Public Sub New()

        End Sub
#End Region

#Region "Copy"
        ' Copy関数
        Public Function Copy() As CCommonDeleteFlg
            ' Returns a new instance; the caller's object is never modified.
            Dim objInfo As New CCommonDeleteFlg
            With objInfo
                .DeleteAll = DeleteAll
                .DeleteNo = DeleteNo
            End With
            Copy = objInfo
        End Function
#End Region

#Region "Equals"
        ' Equals関数
        Public Overloads Function Equals(ByVal objInfo As CCommonDeleteFlg) As Boolean
            With objInfo
                ' DeleteAll is compared before DeleteNo, and the function stops at the first
                ' mismatch.
                If Not DeleteAll.Equals(.DeleteAll) Then
                    Equals = False
                    Exit Function
                End If

                If Not DeleteNo.Equals(.DeleteNo) Then
                    Equals = False
                    Exit Function
                End If

            End With
            Return True
        End Function
#End Region
    End Class
#End Region

#Region "CCommonDimension"
    ''' <summary>
    ''' X and Y are held as text with no numeric parsing, so "10" and "10.0" are different values to
    ''' Equals.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.Common")> _
    Public Class CCommonDimension
        Private myX As String = ""
        Private myY As String = ""

#Region "Property"

        Public Property X() As String
            Get
                X = myX
            End Get
            Set(ByVal value As String)
                myX = value
            End Set
        End Property

        Public Property Y() As String
            Get
                Y = myY
            End Get
            Set(ByVal value As String)
                myY = value
            End Set
        End Property

#End Region

        ' New関数
#Region "Constructor"
        Public Sub New()

        End Sub
#End Region

#Region "Copy"
        ' Copy関数
        Public Function Copy() As CCommonDimension
            ' Builds the clone from the current X and Y values.
            Dim objInfo As New CCommonDimension
            With objInfo
                .X = X
                .Y = Y

            End With
            Copy = objInfo
        End Function
#End Region

#Region "Equals"
        ' Equals関数
        Public Overloads Function Equals(ByVal objInfo As CCommonDimension) As Boolean
            With objInfo
                ' Both coordinates must match exactly; differing only in Y still gives False after
                ' the second check.
                If Not X.Equals(.X) Then
                    Equals = False
                    Exit Function
                End If

                If Not Y.Equals(.Y) Then
                    Equals = False
                    Exit Function
                End If

            End With
            Return True
        End Function
#End Region
    End Class
#End Region

#Region "CCommonHorizontal"
    ''' <summary>
    ''' Three string values. CCommonPositionAdjust holds one of these as its Horizontal member, so
    ''' its Copy and Equals run through this class.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.Common")> _
    Public Class CCommonHorizontal
        Private myEnable As String = ""
        Private myDirection As String = ""
        Private myValue As String = ""

#Region "Property"

        Public Property Enable() As String
            Get
                Enable = myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property Direction() As String
            Get
                Direction = myDirection
            End Get
            Set(ByVal value As String)
                myDirection = value
            End Set
        End Property

        Public Property Value() As String
            Get
                ' Inside the getter, assigning to the property name sets the return value.
                Value = myValue
            End Get
            Set(ByVal value As String)
                ' VB ignores case, so the parameter value shadows the property Value here. This
                ' line stores the incoming string rather than calling the property again.
                myValue = value
            End Set
        End Property

#End Region

        ' New関数
#Region "Constructor"
        Public Sub New()

        End Sub
#End Region

#Region "Copy"
        ' Copy関数
        Public Function Copy() As CCommonHorizontal
            ' Enable, Direction and Value are all copied, even when Enable would make the other
            ' two irrelevant to a consumer.
            Dim objInfo As New CCommonHorizontal
            With objInfo
                .Enable = Enable
                .Direction = Direction
                .Value = Value

            End With
            Copy = objInfo
        End Function
#End Region

#Region "Equals"
        ' Equals関数
        Public Overloads Function Equals(ByVal objInfo As CCommonHorizontal) As Boolean
            With objInfo
                ' Enable is checked first. Two objects that differ only in Value still run all
                ' three checks before returning False.
                If Not Enable.Equals(.Enable) Then
                    Equals = False
                    Exit Function
                End If

                If Not Direction.Equals(.Direction) Then
                    Equals = False
                    Exit Function
                End If

                If Not Value.Equals(.Value) Then
                    Equals = False
                    Exit Function
                End If

            End With
            Return True
        End Function
#End Region
    End Class
#End Region

#Region "CCommonHorizontal2"
    ''' <summary>
    ''' Like CCommonHorizontal but without Enable. The two types are unrelated, and each one's Copy
    ''' and Equals accept only its own type.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.Common")> _
    Public Class CCommonHorizontal2
        Private myDirection As String = ""
        Private myValue As String = ""

#Region "Property"

        Public Property Direction() As String
            Get
                Direction = myDirection
            End Get
            Set(ByVal value As String)
                myDirection = value
            End Set
        End Property

        Public Property Value() As String
            Get
                Value = myValue
            End Get
            Set(ByVal value As String)
                ' As in CCommonHorizontal, the lowercase parameter shadows the Value property, so
                ' this stores the argument.
                myValue = value
            End Set
        End Property

#End Region

#Region "Constructor"
        ' 新規関数
        Public Sub New()

        End Sub
#End Region

#Region "Copy"

        ' Copy関数
        Public Function Copy() As CCommonHorizontal2
            ' Direction and Value are the only state, so this clone is complete.
            Dim objInfo As New CCommonHorizontal2
            With objInfo
                .Direction = Direction
                .Value = Value
            End With
            Copy = objInfo
        End Function
#End Region

#Region "Equals"
        ' Equals関数
        Public Overloads Function Equals(ByVal objInfo As CCommonHorizontal2) As Boolean
            With objInfo
                ' Worked case: Direction "L" and Value "5" against "L" and "05". Direction
                ' matches, Value does not, and the result is False.
                If Not Direction.Equals(.Direction) Then
                    Equals = False
                    Exit Function
                End If

                If Not Value.Equals(.Value) Then
                    Equals = False
                    Exit Function
                End If

            End With
            Return True
        End Function
#End Region
    End Class
#End Region

    ''' <summary>
    ''' Two version strings. Unlike its neighbours, this class sits outside any #Region; that
    ''' affects only editor folding.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.Common")> _
    Public Class CCommonImplementVersion
        Private myCore As String = ""
        Private myDeviceCustomize As String = ""

#Region "Property"
        Public Property Core() As String
            Get
                ' Return exits at once and yields the same value as the name-assignment style used
                ' elsewhere in this file.
                Return myCore
            End Get
            Set(ByVal value As String)
                myCore = value
            End Set
        End Property

        Public Property DeviceCustomize() As String
            Get
                Return myDeviceCustomize
            End Get
            Set(ByVal value As String)
                myDeviceCustomize = value
            End Set
        End Property
#End Region

#Region "Constructor"
        ' 新規関数
        Public Sub New()

        End Sub
#End Region

#Region "Copy"

        ' Copy関数
        Public Function Copy() As CCommonImplementVersion
            ' Blank lines aside, this is the same field-by-field clone as the other records.
            Dim objInfo As New CCommonImplementVersion

            With objInfo
                .Core = Core
                .DeviceCustomize = DeviceCustomize

            End With
            Return objInfo

        End Function
#End Region

#Region "Equals"
        ' Equals関数
        Public Overloads Function Equals(ByVal objInfo As CCommonImplementVersion) As Boolean
            With objInfo
                ' Return False leaves immediately, so DeviceCustomize is read only when Core
                ' matched.
                If Not Core.Equals(.Core) Then
                    Return False
                End If

                If Not DeviceCustomize.Equals(.DeviceCustomize) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class

#Region "CCommonObtainCondition"
    ''' <summary>
    ''' Combines a Type string, a SpecifiedNo string and two range records. Nothing here ties the
    ''' fields to Type: all four are always copied and compared, whatever Type holds.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.Common")> _
    Public Class CCommonObtainCondition
        Private myType As String = ""
        ''' <summary>
        ''' Created eagerly so Copy and Equals can call methods on it from the start. Assigning
        ''' Nothing through the setter makes both methods throw.
        ''' </summary>
        Private myOffsetRange As New CCommonOffsetRange
        Private mySpecifiedNo As String = ""
        ''' <summary>
        ''' Same type as OffsetRange but a separate instance, so changing one range never alters the
        ''' other.
        ''' </summary>
        Private myIndexRange As New CCommonOffsetRange

#Region "Property"

        Public Property Type() As String
            Get
                Type = myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        Public Property OffsetRange() As CCommonOffsetRange
            Get
                OffsetRange = myOffsetRange
            End Get
            Set(ByVal value As CCommonOffsetRange)
                myOffsetRange = value
            End Set
        End Property

        Public Property SpecifiedNo() As String
            Get
                SpecifiedNo = mySpecifiedNo
            End Get
            Set(ByVal value As String)
                mySpecifiedNo = value
            End Set
        End Property

        Public Property IndexRange() As CCommonOffsetRange
            Get
                IndexRange = myIndexRange
            End Get
            Set(ByVal value As CCommonOffsetRange)
                myIndexRange = value
            End Set
        End Property

#End Region

        ' New関数
#Region "Constructor"
        Public Sub New()

        End Sub
#End Region

#Region "Copy"
        ' Copy関数
        Public Function Copy() As CCommonObtainCondition
            ' Both ranges are cloned with CCommonOffsetRange.Copy rather than by assigning the
            ' reference, so editing the copy's ranges cannot reach the original.
            Dim objInfo As New CCommonObtainCondition
            With objInfo
                .Type = Type
                .OffsetRange = OffsetRange.Copy()
                .SpecifiedNo = SpecifiedNo
                .IndexRange = IndexRange.Copy()

            End With
            Copy = objInfo
        End Function
#End Region

#Region "Equals"
        ' Equals関数
        Public Overloads Function Equals(ByVal objInfo As CCommonObtainCondition) As Boolean
            ' Ranges are compared by their Start and Length text, not by reference. Two separately
            ' built ranges with Start "0" and Length "16" count as equal. If objInfo's OffsetRange
            ' is Nothing, the failure surfaces inside CCommonOffsetRange.Equals.
            With objInfo
                If Not Type.Equals(.Type) Then
                    Equals = False
                    Exit Function
                End If

                If Not OffsetRange.Equals(.OffsetRange) Then
                    Equals = False
                    Exit Function
                End If

                If Not SpecifiedNo.Equals(.SpecifiedNo) Then
                    Equals = False
                    Exit Function
                End If

                If Not IndexRange.Equals(.IndexRange) Then
                    Equals = False
                    Exit Function
                End If

            End With
            Return True
        End Function
#End Region
    End Class
#End Region

#Region "CCommonOffsetRange"
    ''' <summary>
    ''' Start and Length are stored as text. There is no check that they are numeric or that Start
    ''' plus Length fits any bound.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.Common")> _
    Public Class CCommonOffsetRange
        Private myStart As String = ""
        Private myLength As String = ""

#Region "Property"

        Public Property Start() As String
            Get
                Start = myStart
            End Get
            Set(ByVal value As String)
                myStart = value
            End Set
        End Property

        Public Property Length() As String
            Get
                Length = myLength
            End Get
            Set(ByVal value As String)
                myLength = value
            End Set
        End Property

#End Region

#Region "Constructor"
        ' 新規関数
        Public Sub New()

        End Sub
#End Region

#Region "Copy"

        ' Copy関数
        Public Function Copy() As CCommonOffsetRange
            ' Used by CCommonObtainCondition.Copy for both of its ranges.
            Dim objInfo As New CCommonOffsetRange
            With objInfo
                .Start = Start
                .Length = Length

            End With
            Copy = objInfo
        End Function
#End Region

#Region "Equals"
        ' Equals関数
        Public Overloads Function Equals(ByVal objInfo As CCommonOffsetRange) As Boolean
            With objInfo
                ' A difference in Start alone ends the comparison before Length is read.
                If Not Start.Equals(.Start) Then
                    Equals = False
                    Exit Function
                End If

                If Not Length.Equals(.Length) Then
                    Equals = False
                    Exit Function
                End If

            End With
            Return True
        End Function
#End Region
    End Class
#End Region

#Region "CCommonOperatorInf"
    ''' <summary>
    ''' Three strings describing an operator. Copy and Equals treat Password like every other field.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.Common")> _
    Public Class CCommonOperatorInf
        Private myUserType As String = ""
        Private myUserName As String = ""
        Private myPassword As String = ""

#Region "Property"

        Public Property UserType() As String
            Get
                UserType = myUserType
            End Get
            Set(ByVal value As String)
                myUserType = value
            End Set
        End Property

        Public Property UserName() As String
            Get
                UserName = myUserName
            End Get
            Set(ByVal value As String)
                myUserName = value
            End Set
        End Property

        Public Property Password() As String
            Get
                Password = myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property

#End Region

        ' New関数
#Region "Constructor"
        Public Sub New()

        End Sub
#End Region

#Region "Copy"
        ' Copy関数
        Public Function Copy() As CCommonOperatorInf
            ' The clone carries UserType, UserName and Password together.
            Dim objInfo As New CCommonOperatorInf
            With objInfo
                .UserType = UserType
                .UserName = UserName
                .Password = Password

            End With
            Copy = objInfo
        End Function
#End Region

#Region "Equals"
        ' Equals関数
        Public Overloads Function Equals(ByVal objInfo As CCommonOperatorInf) As Boolean
            With objInfo
                ' Password is compared too, so two records with the same UserType and UserName but
                ' different Password values are unequal.
                If Not UserType.Equals(.UserType) Then
                    Equals = False
                    Exit Function
                End If

                If Not UserName.Equals(.UserName) Then
                    Equals = False
                    Exit Function
                End If

                If Not Password.Equals(.Password) Then
                    Equals = False
                    Exit Function
                End If

            End With
            Return True
        End Function
#End Region
    End Class
#End Region

#Region "CCommonPaperCurrentLevel"
    ''' <summary>
    ''' LevelPer and LevelState are set independently, and the class keeps no consistency between
    ''' them. As text, "50" and "50%" are different values.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.Common")> _
    Public Class CCommonPaperCurrentLevel
        Private myLevelPer As String = ""
        Private myLevelState As String = ""

#Region "Property"

        Public Property LevelPer() As String
            Get
                LevelPer = myLevelPer
            End Get
            Set(ByVal value As String)
                myLevelPer = value
            End Set
        End Property

        Public Property LevelState() As String
            Get
                LevelState = myLevelState
            End Get
            Set(ByVal value As String)
                myLevelState = value
            End Set
        End Property

#End Region

        ' New関数
#Region "Constructor"
        Public Sub New()

        End Sub
#End Region

#Region "Copy"
        ' Copy関数
        Public Function Copy() As CCommonPaperCurrentLevel
            ' Both level strings are copied as-is.
            Dim objInfo As New CCommonPaperCurrentLevel
            With objInfo
                .LevelPer = LevelPer
                .LevelState = LevelState

            End With
            Copy = objInfo
        End Function
#End Region

#Region "Equals"
        ' Equals関数
        Public Overloads Function Equals(ByVal objInfo As CCommonPaperCurrentLevel) As Boolean
            With objInfo
                ' LevelPer is checked first, then LevelState.
                If Not LevelPer.Equals(.LevelPer) Then
                    Equals = False
                    Exit Function
                End If

                If Not LevelState.Equals(.LevelState) Then
                    Equals = False
                    Exit Function
                End If

            End With
            Return True
        End Function
#End Region
    End Class
#End Region

#Region "CCommonPositionAdjust"
    ''' <summary>
    ''' Wraps a CCommonHorizontal and a CCommonVertical. Copying and comparing are handed to those
    ''' child records.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.Common")> _
    Public Class CCommonPositionAdjust
        ''' <summary>
        ''' Both children are created with New, so a fresh instance can be copied or compared at
        ''' once.
        ''' </summary>
        Private myHorizontal As New CCommonHorizontal
        Private myVertical As New CCommonVertical

#Region "Property"

        Public Property Horizontal() As CCommonHorizontal
            Get
                Horizontal = myHorizontal
            End Get
            Set(ByVal value As CCommonHorizontal)
                myHorizontal = value
            End Set
        End Property

        Public Property Vertical() As CCommonVertical
            Get
                Vertical = myVertical
            End Get
            Set(ByVal value As CCommonVertical)
                myVertical = value
            End Set
        End Property

#End Region

        ' New関数
#Region "Constructor"
        Public Sub New()

        End Sub
#End Region

#Region "Copy"
        ' Copy関数
        Public Function Copy() As CCommonPositionAdjust
            ' Calls each child's Copy instead of assigning the reference, so the clone does not
            ' share the Horizontal object. A child set to Nothing makes the call throw.
            Dim objInfo As New CCommonPositionAdjust
            With objInfo
                .Horizontal = Horizontal.Copy()
                .Vertical = Vertical.Copy()
            End With
            Copy = objInfo
        End Function
#End Region

#Region "Equals"
        ' Equals関数
        Public Overloads Function Equals(ByVal objInfo As CCommonPositionAdjust) As Boolean
            ' Horizontal is compared by CCommonHorizontal.Equals (Enable, Direction, Value) and
            ' Vertical by CCommonVertical.Equals. A horizontal mismatch returns before Vertical is
            ' examined.
            With objInfo
                If Not Horizontal.Equals(.Horizontal) Then
                    Equals = False
                    Exit Function
                End If

                If Not Vertical.Equals(.Vertical) Then
                    Equals = False
                    Exit Function
                End If

            End With
            Return True
        End Function
#End Region
    End Class
#End Region

#Region "CCommonPositionAdjustMM"
    ''' <summary>
    ''' A flat form of position adjustment: four strings and no nested objects. It is a separate
    ''' type from CCommonPositionAdjust, and neither converts to the other.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.Common")> _
    Public Class CCommonPositionAdjustMM
        Private myHorizontalAdjust As String = ""
        Private myHorizontalValue As String = ""
        Private myVerticalAdjust As String = ""
        Private myVerticalValue As String = ""

#Region "Property"

        Public Property HorizontalAdjust() As String
            Get
                HorizontalAdjust = myHorizontalAdjust
            End Get
            Set(ByVal value As String)
                myHorizontalAdjust = value
            End Set
        End Property

        Public Property HorizontalValue() As String
            Get
                HorizontalValue = myHorizontalValue
            End Get
            Set(ByVal value As String)
                myHorizontalValue = value
            End Set
        End Property

        Public Property VerticalAdjust() As String
            Get
                VerticalAdjust = myVerticalAdjust
            End Get
            Set(ByVal value As String)
                myVerticalAdjust = value
            End Set
        End Property

        Public Property VerticalValue() As String
            Get
                VerticalValue = myVerticalValue
            End Get
            Set(ByVal value As String)
                myVerticalValue = value
            End Set
        End Property

#End Region

        ' New関数
#Region "Constructor"
        Public Sub New()

        End Sub
#End Region

#Region "Copy"
        ' Copy関数
        Public Function Copy() As CCommonPositionAdjustMM
            ' All four members are strings, so this clone shares no mutable state with the source.
            Dim objInfo As New CCommonPositionAdjustMM
            With objInfo
                .HorizontalAdjust = HorizontalAdjust
                .HorizontalValue = HorizontalValue
                .VerticalAdjust = VerticalAdjust
                .VerticalValue = VerticalValue

            End With
            Copy = objInfo
        End Function
#End Region

#Region "Equals"
        ' Equals関数
        Public Overloads Function Equals(ByVal objInfo As CCommonPositionAdjustMM) As Boolean
            With objInfo
                ' The horizontal pair is checked before the vertical pair, each as exact text.
                If Not HorizontalAdjust.Equals(.HorizontalAdjust) Then
                    Equals = False
                    Exit Function
                End If

                If Not HorizontalValue.Equals(.HorizontalValue) Then
                    Equals = False
                    Exit Function
                End If

                If Not VerticalAdjust.Equals(.VerticalAdjust) Then
                    Equals = False
                    Exit Function
                End If

                If Not VerticalValue.Equals(.VerticalValue) Then
                    Equals = False
                    Exit Function
                End If

            End With
            ' Reached only when all four values matched.
            Return True
        End Function
#End Region
    End Class
#End Region

End Namespace
