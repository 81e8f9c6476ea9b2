' Holds the copy-function defaults of the permanent admin settings as an object XmlSerializer can
' read and write: simple values are strings, except Moire, which is an Integer, and grouped values
' are nested parameter objects. Copy builds a new instance by assigning the simple values and
' calling Copy on each nested object. Equals compares member by member and stops at the first
' difference. CPermanentDevice calls both methods on its CopyAE member, so a new setting has to be
' added to the field list, Copy and Equals together to keep the three in step.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
'CopyしたClassが、他のNamespaceを参照してしまうため、名前変更をする。
    <Xml.Serialization.XmlType(TypeName:="CopyAE")> _
 Public Class CPermanentCopy


        ''' <summary>
        ''' String members with no initializer start as Nothing. Equals calls CopyContrast.Equals on
        ''' this instance, so this side needs a value before any comparison is made.
        ''' </summary>
        Private myCopyContrast As String
        Public Property CopyContrast() As String
            Get
                Return myCopyContrast
            End Get
            Set(ByVal value As String)
                myCopyContrast = value
            End Set
        End Property

        Private myDarkRemove As String
        Public Property DarkRemove() As String
            Get
                Return myDarkRemove
            End Get
            Set(ByVal value As String)
                myDarkRemove = value
            End Set
        End Property

        ''' <summary>
        ''' Moire is the only value-typed member here, so it defaults to 0 and Moire.Equals compares
        ''' numbers rather than references.
        ''' </summary>
        Private myMoire As Integer
        Public Property Moire() As Integer
            Get
                Return myMoire
            End Get
            Set(ByVal value As Integer)
                myMoire = value
            End Set
        End Property

        Private myJobReset As String
        Public Property JobReset() As String
            Get
                Return myJobReset
            End Get
            Set(ByVal value As String)
                myJobReset = value
            End Set
        End Property

        Private myBookShadow As String

        Public Property BookShadow() As String
            Get
                Return myBookShadow
            End Get
            Set(ByVal value As String)
                myBookShadow = value
            End Set
        End Property

        ''' <summary>
        ''' Nested objects are created with the instance, so Margin and the other parameter groups
        ''' are not Nothing unless a caller assigns Nothing. Copy and Equals call into them without
        ''' checking.
        ''' </summary>
        Private myMargin As New CMargin
        Public Property Margin() As CMargin
            Get
                Return myMargin
            End Get
            Set(ByVal value As CMargin)
                myMargin = value
            End Set
        End Property

        Private myDefaultExposureMode As String
        Public Property DefaultExposureMode() As String
            Get
                Return myDefaultExposureMode
            End Get
            Set(ByVal value As String)
                myDefaultExposureMode = value
            End Set
        End Property

        Private myDefaultExposure As String
        Public Property DefaultExposure() As String
            Get
                Return myDefaultExposure
            End Get
            Set(ByVal value As String)
                myDefaultExposure = value
            End Set
        End Property

        Private myDefaultPaper As String
        Public Property DefaultPaper() As String
            Get
                Return myDefaultPaper
            End Get
            Set(ByVal value As String)
                myDefaultPaper = value
            End Set
        End Property

        Private myOriginalType As String
        Public Property OriginalType() As String
            Get
                Return myOriginalType
            End Get
            Set(ByVal value As String)
                myOriginalType = value
            End Set
        End Property

        Private myDefaultImageDensityLevel As String
        Public Property DefaultImageDensityLevel() As String
            Get
                Return myDefaultImageDensityLevel
            End Get
            Set(ByVal value As String)
                myDefaultImageDensityLevel = value
            End Set
        End Property

        Private myDefaultCopyMode As String
        Public Property DefaultCopyMode() As String
            Get
                Return myDefaultCopyMode
            End Get
            Set(ByVal value As String)
                myDefaultCopyMode = value
            End Set
        End Property

        Private myDefaultColorCopyMode As String
        Public Property DefaultColorCopyMode() As String
            Get
                Return myDefaultColorCopyMode
            End Get
            Set(ByVal value As String)
                myDefaultColorCopyMode = value
            End Set
        End Property

        Private myAutoColorSelect As New CAutoColorSelect
        Public Property AutoColorSelect() As CAutoColorSelect
            Get
                Return myAutoColorSelect
            End Get
            Set(ByVal value As CAutoColorSelect)
                myAutoColorSelect = value
            End Set
        End Property

        Private myGhostLevel As String
        Public Property GhostLevel() As String
            Get
                Return myGhostLevel
            End Get
            Set(ByVal value As String)
                myGhostLevel = value
            End Set
        End Property

        Private myMachineDefaultSheet As New CMachineDefaultSheet
        Public Property MachineDefaultSheet() As CMachineDefaultSheet
            Get
                Return myMachineDefaultSheet
            End Get
            Set(ByVal value As CMachineDefaultSheet)
                myMachineDefaultSheet = value
            End Set
        End Property

        Private myChangeSheetPriority As New CChangeSheetPriority
        Public Property ChangeSheetPriority() As CChangeSheetPriority
            Get
                Return myChangeSheetPriority
            End Get
            Set(ByVal value As CChangeSheetPriority)
                myChangeSheetPriority = value
            End Set
        End Property

        Private myReport As New CCopyPermanentReport
        Public Property Report() As CCopyPermanentReport
            Get
                Return myReport
            End Get
            Set(ByVal value As CCopyPermanentReport)
                myReport = value
            End Set
        End Property

        ''' <summary>
        ''' Builds a fresh CPermanentCopy and overwrites every member. Strings and the Integer are
        ''' assigned directly, which is enough because .NET strings are immutable. Margin,
        ''' AutoColorSelect, MachineDefaultSheet, ChangeSheetPriority and Report go through their
        ''' own Copy calls, and the results replace the default objects the new instance created in
        ''' its field initializers.
        ''' </summary>
        Public Function Copy() As CPermanentCopy
            Dim retCopy As New CPermanentCopy
            With retCopy
                .CopyContrast = CopyContrast
                .DarkRemove = DarkRemove
                .Moire = Moire
                .JobReset = JobReset
                .BookShadow = BookShadow
                ' Assigning Margin directly would make both instances hold one object, so an edit
                ' through either would show in both; the nested Copy is called instead.
                .Margin = Margin.Copy
                .DefaultExposureMode = DefaultExposureMode
                .DefaultExposure = DefaultExposure
                .DefaultPaper = DefaultPaper
                .OriginalType = OriginalType
                .DefaultImageDensityLevel = DefaultImageDensityLevel
                .DefaultCopyMode = DefaultCopyMode
                .DefaultColorCopyMode = DefaultColorCopyMode
                .AutoColorSelect = AutoColorSelect.Copy
                .GhostLevel = GhostLevel
                .MachineDefaultSheet = MachineDefaultSheet.Copy
                .ChangeSheetPriority = ChangeSheetPriority.Copy
                .Report = Report.Copy
            End With
            Return retCopy
        End Function

        ''' <summary>
        ''' Overloads adds a typed overload beside Object.Equals rather than overriding it, so calls
        ''' typed as Object still get reference equality. Members are checked in field order, and
        ''' True comes back only after all eighteen checks pass. objInfo must not be Nothing,
        ''' because the With block reads its members.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPermanentCopy) As Boolean
            With objInfo
                ' String.Equals here is ordinal and case-sensitive, so "On" and "on" count as
                ' different. Nothing on this side raises NullReferenceException, while Nothing
                ' only on the other side simply gives False.
                If Not CopyContrast.Equals(.CopyContrast) Then Return False
                If Not DarkRemove.Equals(.DarkRemove) Then Return False
                If Not Moire.Equals(.Moire) Then Return False
                If Not JobReset.Equals(.JobReset) Then Return False
                If Not BookShadow.Equals(.BookShadow) Then Return False
                ' Nested members are compared through their own Equals, so how deep the check goes
                ' depends on each parameter class.
                If Not Margin.Equals(.Margin) Then Return False
                If Not DefaultExposureMode.Equals(.DefaultExposureMode) Then Return False
                If Not DefaultExposure.Equals(.DefaultExposure) Then Return False
                If Not DefaultPaper.Equals(.DefaultPaper) Then Return False
                If Not OriginalType.Equals(.OriginalType) Then Return False
                If Not DefaultImageDensityLevel.Equals(.DefaultImageDensityLevel) Then Return False
                If Not DefaultCopyMode.Equals(.DefaultCopyMode) Then Return False
                If Not DefaultColorCopyMode.Equals(.DefaultColorCopyMode) Then Return False
                If Not AutoColorSelect.Equals(.AutoColorSelect) Then Return False
                If Not GhostLevel.Equals(.GhostLevel) Then Return False
                If Not MachineDefaultSheet.Equals(.MachineDefaultSheet) Then Return False
                If Not ChangeSheetPriority.Equals(.ChangeSheetPriority) Then Return False
                If Not Report.Equals(.Report) Then Return False

            End With
            Return True
        End Function

    End Class

End Namespace
