' Defines the shared building blocks of the device data model: small XML-serializable records that
' hold every scalar value as a string, some records that nest other records, and one typed list of
' version entries. Every record uses the same pattern: private fields that start with initial
' values, read/write properties that XmlSerializer maps to elements, a Copy that builds a new
' instance field by field, and an Equals overload that compares field by field and stops at the
' first mismatch. Nested records pass the work to the child's Copy and Equals. A copy of an outer
' record is therefore independent of the original at every level, and equality means ordinal,
' case-sensitive string equality all the way down. Values are never parsed, so numbers, flags and
' times are matched exactly as text.
Imports System.Xml.Serialization

Namespace DataObjectOpSpPh10.Device.Common
    ''' <summary>
    ''' BasicList
    ''' </summary>
    <XmlType(Namespace:="DataObjectOpSpPh10.Device.Common")> _
    Public Class CBasicList
        ''' <summary>
        ''' Starting at "" rather than Nothing lets Copy and Equals call string members directly.
        ''' Storing Nothing through the setter makes the later Me.NextFlg.Equals call throw
        ''' NullReferenceException.
        ''' </summary>
        Private myNextFlg As String = ""
        Public Property NextFlg() As String
            Get
                Return myNextFlg
            End Get
            Set(ByVal Value As String)
                myNextFlg = Value
            End Set
        End Property
        Private myArraySize As String = ""
        Public Property ArraySize() As String
            Get
                Return myArraySize
            End Get
            Set(ByVal Value As String)
                myArraySize = Value
            End Set
        End Property
        ''' <summary>
        ''' Strings are immutable, so passing the same references over still gives an independent
        ''' copy: a later set on either instance leaves the other unchanged.
        ''' </summary>
        Public Function Copy() As CBasicList
            Dim objCopier As New CBasicList()

            With objCopier
                .NextFlg = Me.NextFlg
                .ArraySize = Me.ArraySize
            End With

            Return objCopier

        End Function
        ''' <summary>
        ''' objInfo must not be Nothing: the With block reads its members directly, so Nothing
        ''' throws NullReferenceException at the first comparison. String.Equals is ordinal and
        ''' case-sensitive, so ArraySize "1" and "01" are unequal even though they read as the same
        ''' number.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CBasicList) As Boolean

            With objInfo
                If Me.NextFlg.Equals(.NextFlg) = False Then
                    Return False
                End If
                If Me.ArraySize.Equals(.ArraySize) = False Then
                    Return False
                End If
            End With

            Return True

        End Function
    End Class

    ''' <summary>
    ''' CommonGUIFlg
    ''' </summary>
    <XmlType(Namespace:="DataObjectOpSpPh10.Device.Common")> _
    Public Class CCommonCommonGUIFlg
        Private myUsingCommonGui As String = ""
        Public Property UsingCommonGui() As String
            Get
                Return myUsingCommonGui
            End Get
            Set(ByVal Value As String)
                myUsingCommonGui = Value
            End Set
        End Property
        Private myShowSaveCheck As String = ""
        Public Property ShowSaveCheck() As String
            Get
                Return myShowSaveCheck
            End Get
            Set(ByVal Value As String)
                myShowSaveCheck = Value
            End Set
        End Property
        Private myUserChecked As String = ""
        Public Property UserChecked() As String
            Get
                Return myUserChecked
            End Get
            Set(ByVal Value As String)
                myUserChecked = Value
            End Set
        End Property
        Private myTitle As String = ""
        Public Property Title() As String
            Get
                Return myTitle
            End Get
            Set(ByVal Value As String)
                myTitle = Value
            End Set
        End Property
        Private myLanguage As String = ""
        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal Value As String)
                myLanguage = Value
            End Set
        End Property
        ''' <summary>
        ''' Copies all five fields. A field added to the class must also be added here and in
        ''' Equals, or copies will drop it and comparisons will ignore it.
        ''' </summary>
        Public Function Copy() As CCommonCommonGUIFlg
            Dim objCopier As New CCommonCommonGUIFlg()

            With objCopier
                .UsingCommonGui = Me.UsingCommonGui
                .ShowSaveCheck = Me.ShowSaveCheck
                .UserChecked = Me.UserChecked
                .Title = Me.Title
                .Language = Me.Language
            End With

            Return objCopier

        End Function
        ''' <summary>
        ''' Fields are checked in declaration order and the first mismatch returns False. When
        ''' UsingCommonGui differs, the other four fields are never read. The result is the same in
        ''' any order; only the amount of work changes.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonCommonGUIFlg) As Boolean

            With objInfo
                If Me.UsingCommonGui.Equals(.UsingCommonGui) = False Then
                    Return False
                End If
                If Me.ShowSaveCheck.Equals(.ShowSaveCheck) = False Then
                    Return False
                End If
                If Me.UserChecked.Equals(.UserChecked) = False Then
                    Return False
                End If
                If Me.Title.Equals(.Title) = False Then
                    Return False
                End If
                If Me.Language.Equals(.Language) = False Then
                    Return False
                End If
            End With

            Return True

        End Function
    End Class
    ''' <summary>
    ''' CreateCondition
    ''' </summary>
    <XmlType(Namespace:="DataObjectOpSpPh10.Device.Common")> _
    Public Class CCommonCreateCondition
        Private myAuto As String = ""
        ''' <summary>
        ''' XmlSerializer names the element after the public property, AutoInfo, not after the
        ''' backing field myAuto. Renaming the property changes the XML shape and stops earlier XML
        ''' from filling this value.
        ''' </summary>
        Public Property AutoInfo() As String
            Get
                Return myAuto
            End Get
            Set(ByVal Value As String)
                myAuto = Value
            End Set
        End Property
        Private myOverWrite As String = ""
        Public Property OverWrite() As String
            Get
                Return myOverWrite
            End Get
            Set(ByVal Value As String)
                myOverWrite = Value
            End Set
        End Property
        Public Function Copy() As CCommonCreateCondition
            Dim objCopier As New CCommonCreateCondition()

            With objCopier
                .AutoInfo = Me.AutoInfo
                .OverWrite = Me.OverWrite
            End With

            Return objCopier

        End Function
        ''' <summary>
        ''' objInfo must not be Nothing. AutoInfo is compared before OverWrite, and both are matched
        ''' exactly as text.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonCreateCondition) As Boolean

            With objInfo
                If Me.AutoInfo.Equals(.AutoInfo) = False Then
                    Return False
                End If
                If Me.OverWrite.Equals(.OverWrite) = False Then
                    Return False
                End If
            End With

            Return True

        End Function
    End Class

    ''' <summary>
    ''' CommonDeleteFlg
    ''' </summary>
    <XmlType(Namespace:="DataObjectOpSpPh10.Device.Common")> _
    Public Class CCommonDeleteFlg
        ''' <summary>
        ''' The flag is stored as free text with no check, so any string is accepted, including
        ''' values other than a true/false pair.
        ''' </summary>
        Private myDeleteAll As String = ""
        Public Property DeleteAll() As String
            Get
                Return myDeleteAll
            End Get
            Set(ByVal Value As String)
                myDeleteAll = Value
            End Set
        End Property
        Private myDeleteNo As String = ""
        Public Property DeleteNo() As String
            Get
                Return myDeleteNo
            End Get
            Set(ByVal Value As String)
                myDeleteNo = Value
            End Set
        End Property
        Public Function Copy() As CCommonDeleteFlg
            Dim objCopier As New CCommonDeleteFlg()

            With objCopier
                .DeleteAll = Me.DeleteAll
                .DeleteNo = Me.DeleteNo
            End With

            Return objCopier

        End Function
        ''' <summary>
        ''' DeleteAll is compared before DeleteNo. Flag text is matched exactly, so "True" and
        ''' "true" count as different values.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonDeleteFlg) As Boolean

            With objInfo
                If Me.DeleteAll.Equals(.DeleteAll) = False Then
                    Return False
                End If
                If Me.DeleteNo.Equals(.DeleteNo) = False Then
                    Return False
                End If
            End With

            Return True

        End Function
    End Class
    ''' <summary>
    ''' Dimension
    ''' </summary>
    <XmlType(Namespace:="DataObjectOpSpPh10.Device.Common")> _
    Public Class CCommonDimension
        ''' <summary>
        ''' X and Y are kept as text with no parsing, so Equals treats "10" and "10.0" as different
        ''' dimensions.
        ''' </summary>
        Private myX As String = ""
        Public Property X() As String
            Get
                Return myX
            End Get
            Set(ByVal Value As String)
                myX = Value
            End Set
        End Property
        Private myY As String = ""
        Public Property Y() As String
            Get
                Return myY
            End Get
            Set(ByVal Value As String)
                myY = Value
            End Set
        End Property
        Public Function Copy() As CCommonDimension
            Dim objCopier As New CCommonDimension()

            With objCopier
                .X = Me.X
                .Y = Me.Y
            End With

            Return objCopier

        End Function
        ''' <summary>
        ''' The check stops at the first mismatch: if X differs, Y is never compared.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonDimension) As Boolean

            With objInfo
                If Me.X.Equals(.X) = False Then
                    Return False
                End If
                If Me.Y.Equals(.Y) = False Then
                    Return False
                End If
            End With

            Return True

        End Function
    End Class
    ''' <summary>
    ''' Horizontal
    ''' </summary>
    <XmlType(Namespace:="DataObjectOpSpPh10.Device.Common")> _
    Public Class CCommonHorizontal
        ''' <summary>
        ''' This variant carries an Enable flag next to Direction and Value. CCommonPositionAdjust
        ''' uses this type for its horizontal part.
        ''' </summary>
        Private myEnable As String = ""
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Private myDirection As String = ""
        Public Property Direction() As String
            Get
                Return myDirection
            End Get
            Set(ByVal Value As String)
                myDirection = Value
            End Set
        End Property
        Private myValue As String = ""
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                ' Inside this setter, Value names the parameter, which shadows the property of the
                ' same name. The line stores the incoming text rather than re-entering the
                ' property.
                myValue = Value
            End Set
        End Property
        Public Function Copy() As CCommonHorizontal
            Dim objCopier As New CCommonHorizontal()

            With objCopier
                .Enable = Me.Enable
                .Direction = Me.Direction
                .Value = Me.Value
            End With

            Return objCopier

        End Function
        ''' <summary>
        ''' All three fields must match exactly. For example, Enable "True", Direction "L", Value
        ''' "5" is unequal to the same record with Value "05".
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonHorizontal) As Boolean

            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.Direction.Equals(.Direction) = False Then
                    Return False
                End If
                If Me.Value.Equals(.Value) = False Then
                    Return False
                End If
            End With

            Return True

        End Function
    End Class
    ''' <summary>
    ''' Horizontal2
    ''' </summary>
    <XmlType(Namespace:="DataObjectOpSpPh10.Device.Common")> _
    Public Class CCommonHorizontal2
        ''' <summary>
        ''' Has the same Direction and Value pair as CCommonHorizontal but no Enable. Instances of
        ''' the two types cannot be copied into or compared with each other through these methods.
        ''' </summary>
        Private myDirection As String = ""
        Public Property Direction() As String
            Get
                Return myDirection
            End Get
            Set(ByVal Value As String)
                myDirection = Value
            End Set
        End Property
        Private myValue As String = ""
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                myValue = Value
            End Set
        End Property
        Public Function Copy() As CCommonHorizontal2
            Dim objCopier As New CCommonHorizontal2()

            With objCopier
                .Direction = Me.Direction
                .Value = Me.Value
            End With

            Return objCopier

        End Function
        Public Function Equals(ByVal objInfo As CCommonHorizontal2) As Boolean

            With objInfo
                If Me.Direction.Equals(.Direction) = False Then
                    Return False
                End If
                If Me.Value.Equals(.Value) = False Then
                    Return False
                End If
            End With

            Return True

        End Function
    End Class
    ''' <summary>
    ''' ImplementVersion
    ''' </summary>
    <XmlType(Namespace:="DataObjectOpSpPh10.Device.Common")> _
    Public Class CCommonImplementVersion
        ''' <summary>
        ''' Core and DeviceCustomize are free text, and Equals compares them exactly, so nothing
        ''' here decides whether one version is newer than another.
        ''' </summary>
        Private myCore As String = ""
        Public Property Core() As String
            Get
                Return myCore
            End Get
            Set(ByVal Value As String)
                myCore = Value
            End Set
        End Property
        Private myDeviceCustomize As String = ""
        Public Property DeviceCustomize() As String
            Get
                Return myDeviceCustomize
            End Get
            Set(ByVal Value As String)
                myDeviceCustomize = Value
            End Set
        End Property
        Public Function Copy() As CCommonImplementVersion
            Dim objCopier As New CCommonImplementVersion()

            With objCopier
                .Core = Me.Core
                .DeviceCustomize = Me.DeviceCustomize
            End With

            Return objCopier

        End Function
        ''' <summary>
        ''' Core is compared first; a mismatch there returns False without reading DeviceCustomize.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonImplementVersion) As Boolean

            With objInfo
                If Me.Core.Equals(.Core) = False Then
                    Return False
                End If
                If Me.DeviceCustomize.Equals(.DeviceCustomize) = False Then
                    Return False
                End If
            End With

            Return True

        End Function
    End Class
    ''' <summary>
    ''' ObtainCondition
    ''' </summary>
    <XmlType(Namespace:="DataObjectOpSpPh10.Device.Common")> _
    Public Class CCommonObtainCondition
        Private myType As String = ""
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        ''' <summary>
        ''' Each instance gets its own CCommonOffsetRange here, and IndexRange gets a separate one,
        ''' so the two ranges never start out shared.
        ''' </summary>
        Private myOffsetRange As New CCommonOffsetRange()
        Public Property OffsetRange() As CCommonOffsetRange
            Get
                Return myOffsetRange
            End Get
            Set(ByVal Value As CCommonOffsetRange)
                ' The setter keeps the caller's object rather than copying it. Later edits to that
                ' object show through this property until Copy makes a separate one.
                myOffsetRange = Value
            End Set
        End Property
        Private mySpecifiedNo As String = ""
        Public Property SpecifiedNo() As String
            Get
                Return mySpecifiedNo
            End Get
            Set(ByVal Value As String)
                mySpecifiedNo = Value
            End Set
        End Property
        Private myIndexRange As New CCommonOffsetRange()
        Public Property IndexRange() As CCommonOffsetRange
            Get
                Return myIndexRange
            End Get
            Set(ByVal Value As CCommonOffsetRange)
                myIndexRange = Value
            End Set
        End Property
        ''' <summary>
        ''' Strings are copied by reference and ranges through their own Copy, so the result shares
        ''' no mutable object with Me. A range set to Nothing makes this throw
        ''' NullReferenceException.
        ''' </summary>
        Public Function Copy() As CCommonObtainCondition
            Dim objCopier As New CCommonObtainCondition()

            With objCopier
                .Type = Me.Type
                .OffsetRange = Me.OffsetRange.Copy()
                .SpecifiedNo = Me.SpecifiedNo
                .IndexRange = Me.IndexRange.Copy()
            End With

            Return objCopier

        End Function
        ''' <summary>
        ''' Range comparisons go through CCommonOffsetRange.Equals, so two conditions with separate
        ''' but field-identical ranges are equal. Type is compared first and ends the check on a
        ''' mismatch.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonObtainCondition) As Boolean

            With objInfo
                If Me.Type.Equals(.Type) = False Then
                    Return False
                End If
                If Me.OffsetRange.Equals(.OffsetRange) = False Then
                    Return False
                End If
                If Me.SpecifiedNo.Equals(.SpecifiedNo) = False Then
                    Return False
                End If
                If Me.IndexRange.Equals(.IndexRange) = False Then
                    Return False
                End If
            End With

            Return True

        End Function
    End Class
    ''' <summary>
    ''' OffsetRange
    ''' </summary>
    <XmlType(Namespace:="DataObjectOpSpPh10.Device.Common")> _
    Public Class CCommonOffsetRange
        ''' <summary>
        ''' Start and Length are text with no numeric check, so no bound on Start plus Length is
        ''' enforced here, and "0" and "00" compare unequal.
        ''' </summary>
        Private myStart As String = ""
        Public Property Start() As String
            Get
                Return myStart
            End Get
            Set(ByVal Value As String)
                myStart = Value
            End Set
        End Property
        Private myLength As String = ""
        Public Property Length() As String
            Get
                Return myLength
            End Get
            Set(ByVal Value As String)
                myLength = Value
            End Set
        End Property
        Public Function Copy() As CCommonOffsetRange
            Dim objCopier As New CCommonOffsetRange()

            With objCopier
                .Start = Me.Start
                .Length = Me.Length
            End With

            Return objCopier

        End Function
        ''' <summary>
        ''' Equality needs both Start and Length to match as text. For example, Start "1" with
        ''' Length "10" is unequal to Start "1" with Length "9".
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonOffsetRange) As Boolean

            With objInfo
                If Me.Start.Equals(.Start) = False Then
                    Return False
                End If
                If Me.Length.Equals(.Length) = False Then
                    Return False
                End If
            End With

            Return True

        End Function
    End Class
    ''' <summary>
    ''' OperatorInf
    ''' </summary>
    <XmlType(Namespace:="DataObjectOpSpPh10.Device.Common")> _
    Public Class CCommonOperatorInf
        Private myUserType As String = ""
        Public Property UserType() As String
            Get
                Return myUserType
            End Get
            Set(ByVal Value As String)
                myUserType = Value
            End Set
        End Property
        Private myUserName As String = ""
        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal Value As String)
                myUserName = Value
            End Set
        End Property
        ''' <summary>
        ''' A public read/write property like the others, so XmlSerializer writes and reads it as an
        ''' ordinary element.
        ''' </summary>
        Private myPassword As String = ""
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property
        Public Function Copy() As CCommonOperatorInf
            Dim objCopier As New CCommonOperatorInf()

            With objCopier
                .UserType = Me.UserType
                .UserName = Me.UserName
                .Password = Me.Password
            End With

            Return objCopier

        End Function
        ''' <summary>
        ''' Password is part of the comparison, so two records with the same UserType and UserName
        ''' but different passwords are unequal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonOperatorInf) As Boolean

            With objInfo
                If Me.UserType.Equals(.UserType) = False Then
                    Return False
                End If
                If Me.UserName.Equals(.UserName) = False Then
                    Return False
                End If
                If Me.Password.Equals(.Password) = False Then
                    Return False
                End If
            End With

            Return True

        End Function
    End Class
    ''' <summary>
    ''' PaperCurrentLevel
    ''' </summary>
    <XmlType(Namespace:="DataObjectOpSpPh10.Device.Common")> _
    Public Class CCommonPaperCurrentLevel
        ''' <summary>
        ''' LevelPer is stored as given with no numeric range enforced, and "50" and "50.0" compare
        ''' unequal.
        ''' </summary>
        Private myLevelPer As String = ""
        Public Property LevelPer() As String
            Get
                Return myLevelPer
            End Get
            Set(ByVal Value As String)
                myLevelPer = Value
            End Set
        End Property
        Private myLevelState As String = ""
        Public Property LevelState() As String
            Get
                Return myLevelState
            End Get
            Set(ByVal Value As String)
                myLevelState = Value
            End Set
        End Property
        Public Function Copy() As CCommonPaperCurrentLevel
            Dim objCopier As New CCommonPaperCurrentLevel()

            With objCopier
                .LevelPer = Me.LevelPer
                .LevelState = Me.LevelState
            End With

            Return objCopier

        End Function
        ''' <summary>
        ''' LevelPer is compared before LevelState; both are matched exactly, including case.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonPaperCurrentLevel) As Boolean

            With objInfo
                If Me.LevelPer.Equals(.LevelPer) = False Then
                    Return False
                End If
                If Me.LevelState.Equals(.LevelState) = False Then
                    Return False
                End If
            End With

            Return True

        End Function
    End Class
    ''' <summary>
    ''' PositionAdjust
    ''' </summary>
    <XmlType(Namespace:="DataObjectOpSpPh10.Device.Common")> _
    Public Class CCommonPositionAdjust
        ''' <summary>
        ''' Created on construction so that Copy and Equals can dereference Horizontal at once.
        ''' Setting it to Nothing makes both of them throw.
        ''' </summary>
        Private myHorizontal As New CCommonHorizontal()
        Public Property Horizontal() As CCommonHorizontal
            Get
                Return myHorizontal
            End Get
            Set(ByVal Value As CCommonHorizontal)
                myHorizontal = Value
            End Set
        End Property
        ''' <summary>
        ''' Also created on construction. Copy and Equals below rely on CCommonVertical's own Copy
        ''' and Equals for this part.
        ''' </summary>
        Private myVertical As New CCommonVertical()
        Public Property Vertical() As CCommonVertical
            Get
                Return myVertical
            End Get
            Set(ByVal Value As CCommonVertical)
                myVertical = Value
            End Set
        End Property
        ''' <summary>
        ''' Each child is copied through its own Copy, so changing the copy's Horizontal.Value
        ''' leaves the original's unchanged.
        ''' </summary>
        Public Function Copy() As CCommonPositionAdjust
            Dim objCopier As New CCommonPositionAdjust()

            With objCopier
                .Horizontal = Me.Horizontal.Copy()
                .Vertical = Me.Vertical.Copy()
            End With

            Return objCopier

        End Function
        ''' <summary>
        ''' Returns False when the horizontal parts differ, without consulting Vertical. True needs
        ''' both child Equals calls to return True.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonPositionAdjust) As Boolean

            With objInfo
                If Me.Horizontal.Equals(.Horizontal) = False Then
                    Return False
                End If
                If Me.Vertical.Equals(.Vertical) = False Then
                    Return False
                End If
            End With

            Return True

        End Function
    End Class
    ''' <summary>
    ''' PositionAdjustMM
    ''' </summary>
    <XmlType(Namespace:="DataObjectOpSpPh10.Device.Common")> _
    Public Class CCommonPositionAdjustMM
        ''' <summary>
        ''' Holds the horizontal and vertical adjustment as four flat strings instead of nesting
        ''' child records the way CCommonPositionAdjust does, so Copy and Equals here work on plain
        ''' fields only.
        ''' </summary>
        Private myHorizontalAdjust As String = ""
        Public Property HorizontalAdjust() As String
            Get
                Return myHorizontalAdjust
            End Get
            Set(ByVal Value As String)
                myHorizontalAdjust = Value
            End Set
        End Property
        Private myHorizontalValue As String = ""
        Public Property HorizontalValue() As String
            Get
                Return myHorizontalValue
            End Get
            Set(ByVal Value As String)
                myHorizontalValue = Value
            End Set
        End Property
        Private myVerticalAdjust As String = ""
        Public Property VerticalAdjust() As String
            Get
                Return myVerticalAdjust
            End Get
            Set(ByVal Value As String)
                myVerticalAdjust = Value
            End Set
        End Property
        Private myVerticalValue As String = ""
        Public Property VerticalValue() As String
            Get
                Return myVerticalValue
            End Get
            Set(ByVal Value As String)
                myVerticalValue = Value
            End Set
        End Property
        Public Function Copy() As CCommonPositionAdjustMM
            Dim objCopier As New CCommonPositionAdjustMM()

            With objCopier
                .HorizontalAdjust = Me.HorizontalAdjust
                .HorizontalValue = Me.HorizontalValue
                .VerticalAdjust = Me.VerticalAdjust
                .VerticalValue = Me.VerticalValue
            End With

            Return objCopier

        End Function
        ''' <summary>
        ''' Horizontal fields are checked before vertical ones, and the first text mismatch ends the
        ''' comparison.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonPositionAdjustMM) As Boolean

            With objInfo
                If Me.HorizontalAdjust.Equals(.HorizontalAdjust) = False Then
                    Return False
                End If
                If Me.HorizontalValue.Equals(.HorizontalValue) = False Then
                    Return False
                End If
                If Me.VerticalAdjust.Equals(.VerticalAdjust) = False Then
                    Return False
                End If
                If Me.VerticalValue.Equals(.VerticalValue) = False Then
                    Return False
                End If
            End With

            Return True

        End Function
    End Class
    ''' <summary>
    ''' RequestPageCondition
    ''' </summary>
    <XmlType(Namespace:="DataObjectOpSpPh10.Device.Common")> _
    Public Class CCommonRequestPageCondition
        Private myType As String = ""
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        ''' <summary>
        ''' RequestRange reuses CCommonOffsetRange, so its Start and Length follow the same
        ''' text-only rules as the ranges in CCommonObtainCondition.
        ''' </summary>
        Private myRequestRange As New CCommonOffsetRange()
        Public Property RequestRange() As CCommonOffsetRange
            Get
                Return myRequestRange
            End Get
            Set(ByVal Value As CCommonOffsetRange)
                myRequestRange = Value
            End Set
        End Property
        Private mySpecifiedPage As String = ""
        Public Property SpecifiedPage() As String
            Get
                Return mySpecifiedPage
            End Get
            Set(ByVal Value As String)
                mySpecifiedPage = Value
            End Set
        End Property
        ''' <summary>
        ''' The range is copied through its own Copy. The two strings are shared references, which
        ''' is safe for immutable text.
        ''' </summary>
        Public Function Copy() As CCommonRequestPageCondition
            Dim objCopier As New CCommonRequestPageCondition()

            With objCopier
                .Type = Me.Type
                .RequestRange = Me.RequestRange.Copy()
                .SpecifiedPage = Me.SpecifiedPage
            End With

            Return objCopier

        End Function
        ''' <summary>
        ''' Type, then the range, then SpecifiedPage. A range set to Nothing on Me throws, and one
        ''' set to Nothing on objInfo makes the range's Equals throw.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonRequestPageCondition) As Boolean

            With objInfo
                If Me.Type.Equals(.Type) = False Then
                    Return False
                End If
                If Me.RequestRange.Equals(.RequestRange) = False Then
                    Return False
                End If
                If Me.SpecifiedPage.Equals(.SpecifiedPage) = False Then
                    Return False
                End If
            End With

            Return True

        End Function
    End Class
    ''' <summary>
    ''' Has the same X and Y shape as CCommonDimension and CCommonSize, yet it is a separate type
    ''' with its own XML type name in this namespace. None of the three can be copied into or
    ''' compared with another through these methods.
    ''' </summary>
    <XmlType(Namespace:="DataObjectOpSpPh10.Device.Common")> _
    Public Class CCommonResolution
        Private myX As String = ""
        Public Property X() As String
            Get
                Return myX
            End Get
            Set(ByVal Value As String)
                myX = Value
            End Set
        End Property
        Private myY As String = ""
        Public Property Y() As String
            Get
                Return myY
            End Get
            Set(ByVal Value As String)
                myY = Value
            End Set
        End Property
        Public Function Copy() As CCommonResolution
            Dim objCopier As New CCommonResolution()

            With objCopier
                .X = Me.X
                .Y = Me.Y
            End With

            Return objCopier

        End Function
        ''' <summary>
        ''' X and Y are matched as text, so "300" and "0300" differ.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonResolution) As Boolean

            With objInfo
                If Me.X.Equals(.X) = False Then
                    Return False
                End If
                If Me.Y.Equals(.Y) = False Then
                    Return False
                End If
            End With

            Return True

        End Function
    End Class
    ''' <summary>
    ''' Size
    ''' </summary>
    <XmlType(Namespace:="DataObjectOpSpPh10.Device.Common")> _
    Public Class CCommonSize
        Private myX As String = ""
        Public Property X() As String
            Get
                Return myX
            End Get
            Set(ByVal Value As String)
                myX = Value
            End Set
        End Property
        Private myY As String = ""
        Public Property Y() As String
            Get
                Return myY
            End Get
            Set(ByVal Value As String)
                myY = Value
            End Set
        End Property
        ''' <summary>
        ''' Both values are immutable strings, so the copy is independent of Me.
        ''' </summary>
        Public Function Copy() As CCommonSize
            Dim objCopier As New CCommonSize()

            With objCopier
                .X = Me.X
                .Y = Me.Y
            End With

            Return objCopier

        End Function
        ''' <summary>
        ''' objInfo must not be Nothing. X is checked first and a mismatch returns False before Y is
        ''' read.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonSize) As Boolean

            With objInfo
                If Me.X.Equals(.X) = False Then
                    Return False
                End If
                If Me.Y.Equals(.Y) = False Then
                    Return False
                End If
            End With

            Return True

        End Function
    End Class
    ''' <summary>
    ''' SupportVersionList
    ''' </summary>
    <XmlType(Namespace:="DataObjectOpSpPh10.Device.Common")> _
    Public Class CCommonSupportVersionList
        Inherits CollectionBase
        ''' <summary>
        ''' Items are stored untyped in CollectionBase.List and cast back on read. An index outside
        ''' 0 to Count - 1 throws ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CCommonVersion
            Get
                Return DirectCast(List(index), CCommonVersion)
            End Get
            Set(ByVal value As CCommonVersion)
                List(index) = value
            End Set
        End Property
        ''' <summary>
        ''' Returns the zero-based position of the new entry: 0 on an empty list, and 2 when two
        ''' entries are already present. CollectionBase validation throws ArgumentNullException for
        ''' Nothing, so the list never holds Nothing entries.
        ''' </summary>
        Public Function Add(ByVal value As CCommonVersion) As Integer

            Return List.Add(value)

        End Function
        ''' <summary>
        ''' Lookup goes through Object.Equals, which CCommonVersion does not override, so an entry
        ''' matches only by reference. A separately built version with the same Major and Minor
        ''' yields -1.
        ''' </summary>
        Public Function IndexOf(ByVal value As CCommonVersion) As Integer

            Return List.IndexOf(value)

        End Function
        ''' <summary>
        ''' index may run from 0 to Count. Passing Count appends, and entries at or after index move
        ''' up by one.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CCommonVersion)

            List.Insert(index, value)

        End Sub
        ''' <summary>
        ''' Matches by reference, like IndexOf. CollectionBase throws ArgumentException when the
        ''' entry is not in the list.
        ''' </summary>
        Public Sub Remove(ByVal value As CCommonVersion)

            List.Remove(value)

        End Sub
        ''' <summary>
        ''' Also a reference match, so this can return False for a version whose values equal those
        ''' of an entry. Compare items with their own Equals to match by value.
        ''' </summary>
        Public Function Contains(ByVal value As CCommonVersion) As Boolean

            Return List.Contains(value)

        End Function
        ''' <summary>
        ''' Builds a new list and appends a Copy of each entry in order, so positions match and no
        ''' entry object is shared. An empty source runs no iterations and returns an empty list.
        ''' </summary>
        Public Function Copy() As CCommonSupportVersionList
            Dim objCopier As New CCommonSupportVersionList()
            Dim intCounter As Integer

            For intCounter = 0 To Count - 1
                objCopier.Add(Me.Item(intCounter).Copy())
            Next

            Return objCopier

        End Function
        Public Function Equals(ByVal objInfo As CCommonSupportVersionList) As Boolean

            ' Unlike the record classes, this method returns False for a Nothing argument instead
            ' of throwing.
            If objInfo Is Nothing Then
                Return False
            End If

            ' Checking Count first keeps the loop index valid on both lists. Two empty lists pass
            ' this check and compare equal.
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            Dim intCounter As Integer

            For intCounter = 0 To Me.Count - 1
                ' Both operands are typed CCommonVersion, so this binds to CCommonVersion's own
                ' Equals and compares Major and Minor by value. Order matters: lists 1.0, 2.0 and
                ' 2.0, 1.0 fail at index 0.
                If objInfo(intCounter).Equals(Me(intCounter)) = False Then
                    Return False
                End If
            Next

            Return True

        End Function
    End Class
    ''' <summary>
    ''' Time
    ''' </summary>
    <XmlType(Namespace:="DataObjectOpSpPh10.Device.Common")> _
    Public Class CCommonTime
        ''' <summary>
        ''' Each date and time part is its own string with no parsing or calendar check, so Month
        ''' "2" and "02" compare unequal.
        ''' </summary>
        Private myYear As String = ""
        Public Property Year() As String
            Get
                Return myYear
            End Get
            Set(ByVal Value As String)
                myYear = Value
            End Set
        End Property
        Private myMonth As String = ""
        Public Property Month() As String
            Get
                Return myMonth
            End Get
            Set(ByVal Value As String)
                myMonth = Value
            End Set
        End Property
        Private myDay As String = ""
        Public Property Day() As String
            Get
                Return myDay
            End Get
            Set(ByVal Value As String)
                myDay = Value
            End Set
        End Property
        Private myHour As String = ""
        Public Property Hour() As String
            Get
                Return myHour
            End Get
            Set(ByVal Value As String)
                myHour = Value
            End Set
        End Property
        Private myMinute As String = ""
        Public Property Minute() As String
            Get
                Return myMinute
            End Get
            Set(ByVal Value As String)
                myMinute = Value
            End Set
        End Property
        Private mySecond As String = ""
        Public Property Second() As String
            Get
                Return mySecond
            End Get
            Set(ByVal Value As String)
                mySecond = Value
            End Set
        End Property
        ''' <summary>
        ''' Starts as a new CCommonTimeAccessValue, so a fresh CCommonTime already carries Enable
        ''' "True", Hour "0" and Minute "0" in its offset while every date part is "".
        ''' </summary>
        Private myTimeZone2 As New CCommonTimeAccessValue()
        Public Property TimeZone2() As CCommonTimeAccessValue
            Get
                Return myTimeZone2
            End Get
            Set(ByVal Value As CCommonTimeAccessValue)
                myTimeZone2 = Value
            End Set
        End Property
        ''' <summary>
        ''' The six strings are copied as references and the offset through its own Copy, so the
        ''' result shares no mutable object with Me.
        ''' </summary>
        Public Function Copy() As CCommonTime
            Dim objCopier As New CCommonTime()

            With objCopier
                .Year = Me.Year
                .Month = Me.Month
                .Day = Me.Day
                .Hour = Me.Hour
                .Minute = Me.Minute
                .Second = Me.Second
                .TimeZone2 = Me.TimeZone2.Copy()
            End With

            Return objCopier

        End Function
        ''' <summary>
        ''' The six parts are compared before the offset. An objInfo.TimeZone2 set to Nothing makes
        ''' the offset comparison throw NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonTime) As Boolean

            With objInfo
                If Me.Year.Equals(.Year) = False Then
                    Return False
                End If
                If Me.Month.Equals(.Month) = False Then
                    Return False
                End If
                If Me.Day.Equals(.Day) = False Then
                    Return False
                End If
                If Me.Hour.Equals(.Hour) = False Then
                    Return False
                End If
                If Me.Minute.Equals(.Minute) = False Then
                    Return False
                End If
                If Me.Second.Equals(.Second) = False Then
                    Return False
                End If
                If Me.TimeZone2.Equals(.TimeZone2) = False Then
                    Return False
                End If
            End With

            Return True

        End Function
    End Class
    ''' <summary>
    ''' TimeAccessValue
    ''' </summary>
    <XmlType(Namespace:="DataObjectOpSpPh10.Device.Common")> _
    Public Class CCommonTimeAccessValue
        ''' <summary>
        ''' This is the only record in the file with non-empty defaults: Enable starts as "True" and
        ''' Hour and Minute as "0", while GmtDirection stays "". A fresh instance therefore differs
        ''' from one whose fields were all set to "".
        ''' </summary>
        Private myEnable As String = "True"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Private myGmtDirection As String = ""
        Public Property GmtDirection() As String
            Get
                Return myGmtDirection
            End Get
            Set(ByVal Value As String)
                myGmtDirection = Value
            End Set
        End Property
        Private myHour As String = "0"
        Public Property Hour() As String
            Get
                Return myHour
            End Get
            Set(ByVal Value As String)
                myHour = Value
            End Set
        End Property
        Private myMinute As String = "0"
        Public Property Minute() As String
            Get
                Return myMinute
            End Get
            Set(ByVal Value As String)
                myMinute = Value
            End Set
        End Property
        ''' <summary>
        ''' Copies the current values, not the defaults. An instance whose Enable was set to "False"
        ''' yields a copy with "False".
        ''' </summary>
        Public Function Copy() As CCommonTimeAccessValue
            Dim objCopier As New CCommonTimeAccessValue()

            With objCopier
                .Enable = Me.Enable
                .GmtDirection = Me.GmtDirection
                .Hour = Me.Hour
                .Minute = Me.Minute
            End With

            Return objCopier

        End Function
        ''' <summary>
        ''' Enable is compared as text, so "True" and "true" differ, and an offset with Hour "0"
        ''' differs from one with Hour "00".
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonTimeAccessValue) As Boolean

            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.GmtDirection.Equals(.GmtDirection) = False Then
                    Return False
                End If
                If Me.Hour.Equals(.Hour) = False Then
                    Return False
                End If
                If Me.Minute.Equals(.Minute) = False Then
                    Return False
                End If
            End With

            Return True

        End Function
    End Class
    ''' <summary>
    ''' Version
    ''' </summary>
    <XmlType(Namespace:="DataObjectOpSpPh10.Device.Common")> _
    Public Class CCommonVersion
        ''' <summary>
        ''' Major and Minor are text, so Equals can only tell same or different. "9" and "10" are
        ''' not ordered here, and "1" and "01" count as different.
        ''' </summary>
        Private myMajor As String = ""
        Public Property Major() As String
            Get
                Return myMajor
            End Get
            Set(ByVal Value As String)
                myMajor = Value
            End Set
        End Property
        Private myMinor As String = ""
        Public Property Minor() As String
            Get
                Return myMinor
            End Get
            Set(ByVal Value As String)
                myMinor = Value
            End Set
        End Property
        ''' <summary>
        ''' Both parts are immutable strings, so the copy needs no deeper work.
        ''' CCommonSupportVersionList.Copy calls this for every entry.
        ''' </summary>
        Public Function Copy() As CCommonVersion
            Dim objCopier As New CCommonVersion()

            With objCopier
                .Major = Me.Major
                .Minor = Me.Minor
            End With

            Return objCopier

        End Function
        ''' <summary>
        ''' objInfo must not be Nothing. Major is checked first, and a mismatch returns False before
        ''' Minor is read.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonVersion) As Boolean

            With objInfo
                If Me.Major.Equals(.Major) = False Then
                    Return False
                End If
                If Me.Minor.Equals(.Minor) = False Then
                    Return False
                End If
            End With

            Return True

        End Function
    End Class

End Namespace
