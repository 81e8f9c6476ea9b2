' Small string-valued settings records that larger device data objects nest, each pairing a deep
' Copy with a field-by-field typed Equals. Every scalar field starts as an empty string and every
' nested record starts as a fresh instance, so a new object can be copied or compared straight
' away without null checks. Copy builds a new instance and assigns each field, calling Copy on
' nested records such as the two offset ranges inside CCommonObtainCondition, so the clone shares
' no mutable child with its source. Equals walks the fields in declaration order with ordinal
' string comparison and returns False at the first mismatch, descending into nested records
' through their own Equals.
Namespace Common

    ''' <summary>
    ''' Start and Length are kept as text, so no numeric or range check happens here; a negative or
    ''' non-numeric Length is stored, copied and compared exactly as given. CCommonObtainCondition
    ''' reuses this type for both its OffsetRange and its IndexRange.
    ''' </summary>
    Public Class CCommonOffsetRange

        Public Property Start() As String
            Get
                Return myStart
            End Get
            Set(ByVal value As String)
                myStart = value
            End Set
        End Property
        ''' <summary>
        ''' Initialized to an empty string rather than Nothing so Equals can call Start.Equals
        ''' directly; assigning Nothing through the setter is still allowed, and Copy passes it on,
        ''' but Equals on such an instance then throws.
        ''' </summary>
        Private myStart As String = ""

        Public Property Length() As String
            Get
                Return myLength
            End Get
            Set(ByVal value As String)
                myLength = value
            End Set
        End Property
        Private myLength As String = ""

        ''' <summary>
        ''' A public parameterless constructor is what XmlSerializer needs to rebuild an instance,
        ''' and the field initializers do all of the setup before this empty body runs.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Strings are immutable in .NET, so handing the same references to the clone still gives
        ''' an independent copy; setting the clone's Start later replaces its reference without
        ''' touching the source.
        ''' </summary>
        Public Function Copy() As CCommonOffsetRange

            Dim objInfo As New CCommonOffsetRange

            objInfo.Start = Me.Start
            objInfo.Length = Me.Length

            Return objInfo

        End Function

        ''' <summary>
        ''' Overloads, not Overrides: this version is chosen only when the argument's static type is
        ''' CCommonOffsetRange, while calls through Object and hashing in collections keep reference
        ''' identity. objInfo must not be Nothing, because reading .Start from it throws.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCommonOffsetRange) As Boolean

            With objInfo

                ' Start is checked before Length; with Start "0" on both sides and Length "16"
                ' against "32", this line passes and the next one returns False. String.Equals is
                ' ordinal and case-sensitive, so "10" and " 10" differ.
                If Me.Start.Equals(.Start) = False Then Return False
                If Me.Length.Equals(.Length) = False Then Return False

            End With

            Return True

        End Function
    End Class


    ''' <summary>
    ''' Holds one horizontal and one vertical adjustment record, both created with the instance, so
    ''' the chained Copy and Equals calls below always find objects to call into until a setter
    ''' stores Nothing.
    ''' </summary>
    Public Class CCommonPositionAdjust

        Public Property Horizontal() As CCommonHorizontal
            Get
                Return myHorizontal
            End Get
            Set(ByVal value As CCommonHorizontal)
                myHorizontal = value
            End Set
        End Property
        Private myHorizontal As New CCommonHorizontal

        Public Property Vertical() As CCommonVertical

            Get
                Return myVertical
            End Get
            Set(ByVal value As CCommonVertical)
                myVertical = value
            End Set
        End Property
        Private myVertical As New CCommonVertical


        ''' <summary>
        ''' Deep copy: both children are cloned through their own Copy instead of being assigned, so
        ''' later edits to the clone's Horizontal.Value or its Vertical record leave the source
        ''' untouched; a Nothing child makes this throw.
        ''' </summary>
        Public Function Copy() As CCommonPositionAdjust

            Dim objInfo As New CCommonPositionAdjust

            objInfo.Horizontal = Me.Horizontal.Copy()
            objInfo.Vertical = Me.Vertical.Copy()

            Return objInfo

        End Function

        ''' <summary>
        ''' Delegates to the children's typed Equals with Horizontal first; the Vertical comparison
        ''' runs only when every horizontal field already matches.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCommonPositionAdjust) As Boolean

            With objInfo

                If Me.Horizontal.Equals(.Horizontal) = False Then Return False
                If Me.Vertical.Equals(.Vertical) = False Then Return False

            End With
            Return True

        End Function
    End Class

    ''' <summary>
    ''' Enable, Direction and Value are all free text, so nothing here limits them to a fixed set of
    ''' values. CCommonHorizontal2 carries the same Direction and Value without Enable.
    ''' </summary>
    Public Class CCommonHorizontal

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        Private myEnable As String = ""

        Public Property Direction() As String
            Get
                Return myDirection
            End Get
            Set(ByVal value As String)
                myDirection = value
            End Set
        End Property
        Private myDirection As String = ""

        Public Property Value As String
            Get
                Return myValue
            End Get
            Set(ByVal value As String)
                myValue = value
            End Set
        End Property
        Private myValue As String = ""

        Public Sub New()
        End Sub

        Public Function Copy() As CCommonHorizontal

            Dim objInfo As New CCommonHorizontal

            objInfo.Enable = Me.Enable
            objInfo.Direction = Me.Direction
            objInfo.Value = Me.Value

            Return objInfo

        End Function

        ''' <summary>
        ''' Fields are compared in the order Enable, Direction, Value, so two freshly constructed
        ''' instances compare equal because all three start as the same empty string.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCommonHorizontal) As Boolean

            With objInfo

                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.Direction.Equals(.Direction) = False Then Return False
                If Me.Value.Equals(.Value) = False Then Return False

            End With
            Return True

        End Function
    End Class

    ''' <summary>
    ''' Groups five independent text settings; even the flag-like ones are strings, so no true/false
    ''' parsing happens and each value survives Copy and Equals exactly as it was set.
    ''' </summary>
    Public Class CCommonCommonGUIFlg

        Public Property UsingCommonGui() As String
            Get
                Return myUsingCommonGui
            End Get
            Set(ByVal value As String)
                myUsingCommonGui = value
            End Set
        End Property
        Private myUsingCommonGui As String = ""

        Public Property ShowSaveCheck() As String
            Get
                Return myShowSaveCheck
            End Get
            Set(ByVal value As String)
                myShowSaveCheck = value
            End Set
        End Property
        Private myShowSaveCheck As String = ""

        Public Property UserChecked() As String
            Get
                Return myUserChecked
            End Get
            Set(ByVal value As String)
                myUserChecked = value
            End Set
        End Property
        Private myUserChecked As String = ""

        Public Property Title() As String
            Get
                Return myTitle
            End Get
            Set(ByVal value As String)
                myTitle = value
            End Set
        End Property
        Private myTitle As String = ""

        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal value As String)
                myLanguage = value
            End Set
        End Property
        Private myLanguage As String = ""


        Public Sub New()
        End Sub

        Public Function Copy() As CCommonCommonGUIFlg

            Dim objInfo As New CCommonCommonGUIFlg

            objInfo.UsingCommonGui = Me.UsingCommonGui
            objInfo.ShowSaveCheck = Me.ShowSaveCheck
            objInfo.UserChecked = Me.UserChecked
            objInfo.Title = Me.Title
            objInfo.Language = Me.Language

            Return objInfo

        End Function

        ''' <summary>
        ''' Every field, including Title and Language, is compared as ordinal case-sensitive text,
        ''' so "EN" and "en" make two records unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCommonCommonGUIFlg) As Boolean

            With objInfo

                If Me.UsingCommonGui.Equals(.UsingCommonGui) = False Then Return False
                If Me.ShowSaveCheck.Equals(.ShowSaveCheck) = False Then Return False
                If Me.UserChecked.Equals(.UserChecked) = False Then Return False
                If Me.Title.Equals(.Title) = False Then Return False
                If Me.Language.Equals(.Language) = False Then Return False

            End With
            Return True

        End Function
    End Class


    ''' <summary>
    ''' Carries UserType, UserName and Password as plain strings with no transformation; Copy
    ''' duplicates all three and Equals requires all three to match exactly.
    ''' </summary>
    Public Class CCommonOperatorInf

        Public Property UserType() As String
            Get
                Return myUserType
            End Get
            Set(ByVal value As String)
                myUserType = value
            End Set
        End Property
        Private myUserType As String = ""

        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal value As String)
                myUserName = value
            End Set
        End Property
        Private myUserName As String = ""

        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property
        Private myPassword As String = ""


        Public Sub New()
        End Sub

        Public Function Copy() As CCommonOperatorInf

            Dim objInfo As New CCommonOperatorInf

            objInfo.UserType = Me.UserType
            objInfo.UserName = Me.UserName
            objInfo.Password = Me.Password

            Return objInfo

        End Function

        ''' <summary>
        ''' A difference in UserType ends the comparison before UserName or Password is read.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCommonOperatorInf) As Boolean

            With objInfo

                If Me.UserType.Equals(.UserType) = False Then Return False
                If Me.UserName.Equals(.UserName) = False Then Return False
                If Me.Password.Equals(.Password) = False Then Return False

            End With

            Return True

        End Function
    End Class


    ''' <summary>
    ''' Mixes two scalar strings with two CCommonOffsetRange records; OffsetRange and IndexRange
    ''' start as separate instances, so changing one's Start never affects the other unless a caller
    ''' assigns the same object to both.
    ''' </summary>
    Public Class CCommonObtainCondition

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property
        Private myType As String = ""

        Public Property OffsetRange() As CCommonOffsetRange
            Get
                Return myOffsetRange
            End Get
            Set(ByVal value As CCommonOffsetRange)
                myOffsetRange = value
            End Set
        End Property
        Private myOffsetRange As New CCommonOffsetRange

        Public Property SpecifiedNo() As String
            Get
                Return mySpecifiedNo
            End Get
            Set(ByVal value As String)
                mySpecifiedNo = value
            End Set
        End Property
        Private mySpecifiedNo As String = ""

        Public Property IndexRange() As CCommonOffsetRange
            Get
                Return myIndexRange
            End Get
            Set(ByVal value As CCommonOffsetRange)
                myIndexRange = value
            End Set
        End Property
        Private myIndexRange As New CCommonOffsetRange

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Strings are assigned directly while both ranges are cloned through
        ''' CCommonOffsetRange.Copy, so the result owns fresh range objects and shares none with the
        ''' source.
        ''' </summary>
        Public Function Copy() As CCommonObtainCondition

            Dim objInfo As New CCommonObtainCondition

            objInfo.Type = Me.Type
            objInfo.OffsetRange = Me.OffsetRange.Copy()
            objInfo.SpecifiedNo = Me.SpecifiedNo
            objInfo.IndexRange = Me.IndexRange.Copy()

            Return objInfo

        End Function

        ''' <summary>
        ''' Order is Type, OffsetRange, SpecifiedNo, IndexRange; each range comparison in turn
        ''' checks Start then Length, so a differing OffsetRange.Length stops the walk before
        ''' SpecifiedNo is examined.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCommonObtainCondition) As Boolean

            With objInfo

                If Me.Type.Equals(.Type) = False Then Return False
                If Me.OffsetRange.Equals(.OffsetRange) = False Then Return False
                If Me.SpecifiedNo.Equals(.SpecifiedNo) = False Then Return False
                If Me.IndexRange.Equals(.IndexRange) = False Then Return False

            End With

            Return True

        End Function
    End Class

    ''' <summary>
    ''' The AutoInfo property reads and writes the field myAuto, so the property and field names
    ''' differ; both must be kept in step when either is renamed.
    ''' </summary>
    Public Class CCommonCreateCondition

        Public Property AutoInfo() As String
            Get
                Return myAuto
            End Get
            Set(ByVal value As String)
                myAuto = value
            End Set
        End Property
        Private myAuto As String = ""

        Public Property OverWrite() As String

            Get
                Return myOverWrite
            End Get
            Set(ByVal value As String)
                myOverWrite = value
            End Set
        End Property
        Private myOverWrite As String = ""


        Public Sub New()
        End Sub

        Public Function Copy() As CCommonCreateCondition

            Dim objInfo As New CCommonCreateCondition

            objInfo.AutoInfo = Me.AutoInfo
            objInfo.OverWrite = Me.OverWrite

            Return objInfo

        End Function

        Public Overloads Function Equals(ByVal objInfo As CCommonCreateCondition) As Boolean

            With objInfo

                If Me.AutoInfo.Equals(.AutoInfo) = False Then Return False
                If Me.OverWrite.Equals(.OverWrite) = False Then Return False

            End With
            Return True

        End Function
    End Class

    ''' <summary>
    ''' X and Y are text, not numbers, so Equals compares them as strings: "10" and "10.0" are
    ''' unequal even though they parse to the same value.
    ''' </summary>
    Public Class CCommonDimension

        Public Property X() As String
            Get
                Return myX
            End Get
            Set(ByVal value As String)
                myX = value
            End Set
        End Property
        Private myX As String = ""

        Public Property Y() As String
            Get
                Return myY
            End Get
            Set(ByVal value As String)
                myY = value
            End Set
        End Property
        Private myY As String = ""


        Public Sub New()
        End Sub

        Public Function Copy() As CCommonDimension

            Dim objInfo As New CCommonDimension

            objInfo.X = Me.X
            objInfo.Y = Me.Y

            Return objInfo

        End Function

        Public Overloads Function Equals(ByVal objInfo As CCommonDimension) As Boolean

            With objInfo

                If Me.X.Equals(.X) = False Then Return False
                If Me.Y.Equals(.Y) = False Then Return False

            End With

            Return True

        End Function
    End Class


    ''' <summary>
    ''' The same Direction and Value pair as CCommonHorizontal but without Enable; the two types are
    ''' unrelated by inheritance, so passing one to the other's Equals falls back to Object.Equals
    ''' and compares references.
    ''' </summary>
    Public Class CCommonHorizontal2

        Public Property Direction() As String
            Get
                Return myDirection
            End Get
            Set(ByVal value As String)
                myDirection = value
            End Set
        End Property
        Private myDirection As String = ""

        Public Property Value As String
            Get
                Return myValue
            End Get
            Set(ByVal value As String)
                myValue = value
            End Set
        End Property
        Private myValue As String = ""


        Public Sub New()
        End Sub

        Public Function Copy() As CCommonHorizontal2

            Dim objInfo As New CCommonHorizontal2

            objInfo.Direction = Me.Direction
            objInfo.Value = Me.Value

            Return objInfo

        End Function

        Public Overloads Function Equals(ByVal objInfo As CCommonHorizontal2) As Boolean

            With objInfo

                If Me.Direction.Equals(.Direction) = False Then Return False
                If Me.Value.Equals(.Value) = False Then Return False

            End With

            Return True

        End Function
    End Class

    ''' <summary>
    ''' XmlSerializer writes and reads this type under the XML type name CurrentLevel instead of the
    ''' class name, so renaming the class leaves existing XML readable while changing TypeName would
    ''' not.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="CurrentLevel")> _
    Public Class CCommonPaperCurrentLevel

        Public Property LevelPer() As String
            Get
                Return myLevelPer
            End Get
            Set(ByVal value As String)
                myLevelPer = value
            End Set
        End Property
        Private myLevelPer As String = ""

        Public Property LevelState() As String

            Get
                Return myLevelState
            End Get
            Set(ByVal value As String)
                myLevelState = value
            End Set
        End Property
        Private myLevelState As String = ""


        Public Sub New()
        End Sub

        Public Function Copy() As CCommonPaperCurrentLevel

            Dim objInfo As New CCommonPaperCurrentLevel

            objInfo.LevelPer = Me.LevelPer
            objInfo.LevelState = Me.LevelState

            Return objInfo

        End Function

        ''' <summary>
        ''' LevelPer is compared before LevelState, both ordinally, so a percentage written as "50"
        ''' on one side and "050" on the other already returns False here.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCommonPaperCurrentLevel) As Boolean

            With objInfo

                If Me.LevelPer.Equals(.LevelPer) = False Then Return False
                If Me.LevelState.Equals(.LevelState) = False Then Return False

            End With
            Return True

        End Function
    End Class

    ''' <summary>
    ''' DeleteAll and DeleteNo are stored independently; nothing here prevents both being filled at
    ''' once, and Equals simply requires both to match.
    ''' </summary>
    Public Class CCommonDeleteFlg

        Public Property DeleteAll() As String

            Get
                Return myDeleteAll
            End Get
            Set(ByVal value As String)
                myDeleteAll = value
            End Set
        End Property
        Private myDeleteAll As String = ""


        Public Property DeleteNo() As String

            Get
                Return myDeleteNo
            End Get
            Set(ByVal value As String)
                myDeleteNo = value
            End Set
        End Property
        Private myDeleteNo As String = ""


        Public Sub New()
        End Sub

        Public Function Copy() As CCommonDeleteFlg

            Dim objInfo As New CCommonDeleteFlg

            objInfo.DeleteAll = Me.DeleteAll
            objInfo.DeleteNo = Me.DeleteNo

            Return objInfo

        End Function

        Public Overloads Function Equals(ByVal objInfo As CCommonDeleteFlg) As Boolean

            With objInfo

                If Me.DeleteAll.Equals(.DeleteAll) = False Then Return False
                If Me.DeleteNo.Equals(.DeleteNo) = False Then Return False

            End With
            Return True

        End Function
    End Class

    ''' <summary>
    ''' Version values are compared as exact text, so "1.0" and "1.00" count as different; only
    ''' equality is offered, with no ordering of versions.
    ''' </summary>
    Public Class CCommonImplementVersion

        Public Property Core() As String
            Get
                Return myCore
            End Get
            Set(ByVal value As String)
                myCore = value
            End Set
        End Property
        Private myCore As String = ""

        Public Property DeviceCustomize() As String

            Get
                Return myDeviceCustomize
            End Get
            Set(ByVal value As String)
                myDeviceCustomize = value
            End Set
        End Property
        Private myDeviceCustomize As String = ""


        Public Sub New()
        End Sub

        Public Function Copy() As CCommonImplementVersion

            Dim objInfo As New CCommonImplementVersion

            objInfo.Core = Me.Core
            objInfo.DeviceCustomize = Me.DeviceCustomize

            Return objInfo

        End Function

        Public Overloads Function Equals(ByVal objInfo As CCommonImplementVersion) As Boolean

            With objInfo

                If Me.Core.Equals(.Core) = False Then Return False
                If Me.DeviceCustomize.Equals(.DeviceCustomize) = False Then Return False

            End With
            Return True

        End Function
    End Class

End Namespace
