Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' One header or footer line: free text plus five on/off parts. New fills every member so that
    ''' Copy and Equals can call into them.
    ''' </summary>
    Public Class CHeaderFooter
        Private myStringCharacter As String
        Private myDistributionNumber As CHeaderFooterDistributionNumber
        Private myDateTime As CHeaderFooterDateTime
        Private myUserTrackName As CHeaderFooterUserTrackName
        Private mySerialNumber As CHeaderFooterSerialNumber
        Private myJobNumber As CHeaderFooterJobNumber

        Public Property StringCharacter() As String
            Get
                Return myStringCharacter
            End Get
            Set(ByVal Value As String)
                myStringCharacter = Value
            End Set
        End Property

        Public Property DistributionNumber() As CHeaderFooterDistributionNumber
            Get
                Return myDistributionNumber
            End Get
            Set(ByVal Value As CHeaderFooterDistributionNumber)
                myDistributionNumber = Value
            End Set
        End Property

        Public Property DateTime() As CHeaderFooterDateTime
            Get
                Return myDateTime
            End Get
            Set(ByVal Value As CHeaderFooterDateTime)
                myDateTime = Value
            End Set
        End Property

        Public Property UserTrackName() As CHeaderFooterUserTrackName
            Get
                Return myUserTrackName
            End Get
            Set(ByVal Value As CHeaderFooterUserTrackName)
                myUserTrackName = Value
            End Set
        End Property

        Public Property SerialNumber() As CHeaderFooterSerialNumber
            Get
                Return Me.mySerialNumber
            End Get
            Set(ByVal Value As CHeaderFooterSerialNumber)
                Me.mySerialNumber = Value
            End Set
        End Property

        Public Property JobNumber() As CHeaderFooterJobNumber
            Get
                Return Me.myJobNumber
            End Get
            Set(ByVal Value As CHeaderFooterJobNumber)
                Me.myJobNumber = Value
            End Set
        End Property

        ''' <summary>
        ''' Each part object starts with Enable = "On", so a fresh header prints every part.
        ''' </summary>
        Public Sub New()
            Me.StringCharacter = ""
            Me.DistributionNumber = New CHeaderFooterDistributionNumber
            Me.DateTime = New CHeaderFooterDateTime
            Me.UserTrackName = New CHeaderFooterUserTrackName
            Me.SerialNumber = New CHeaderFooterSerialNumber
            Me.JobNumber = New CHeaderFooterJobNumber
        End Sub

        ''' <summary>
        ''' A deep copy: each part object is copied, so switching a part off on the copy does not
        ''' change this one.
        ''' </summary>
        Public Function Copy() As CHeaderFooter
            Dim objAns As New CHeaderFooter
            With objAns
                .StringCharacter = Me.StringCharacter
                .DistributionNumber = Me.DistributionNumber.Copy()
                .DateTime = Me.DateTime.Copy()
                .UserTrackName = Me.UserTrackName.Copy()
                .SerialNumber = Me.SerialNumber.Copy()
                .JobNumber = Me.JobNumber.Copy()
            End With
            Return objAns
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. Compares the text first, then each part in declared order,
        ''' and stops at the first difference.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CHeaderFooter) As Boolean
            With objInfo
                If Me.StringCharacter.Equals(.StringCharacter) = False Then
                    Return False
                End If
                If Me.DistributionNumber.Equals(.DistributionNumber) = False Then
                    Return False
                End If
                If Me.DateTime.Equals(.DateTime) = False Then
                    Return False
                End If
                If Me.UserTrackName.Equals(.UserTrackName) = False Then
                    Return False
                End If
                If Me.SerialNumber.Equals(.SerialNumber) = False Then
                    Return False
                End If
                If Me.JobNumber.Equals(.JobNumber) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' The on/off switch for the date and time part. The format is kept in CHeaderFooterDateTimeInf
    ''' on the stamp, which header and footer share.
    ''' </summary>
    Public Class CHeaderFooterDateTime
        Private myEnable As String

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Sub New()
            ' Defaults to "On". Equals compares this text ordinally, so "on" would count as
            ' different.
            myEnable = "On"
        End Sub

        Public Function Copy() As CHeaderFooterDateTime
            Dim objAns As New CHeaderFooterDateTime
            With objAns
                .Enable = Me.Enable
            End With
            Return objAns
        End Function

        Public Function Equals(ByVal objInfo As CHeaderFooterDateTime) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' The date and time format that header and footer share. Fields start as "Date1" and "Off"
    ''' from New.
    ''' </summary>
    Public Class CHeaderFooterDateTimeInf
        Private myDateType As String '< DateType     >
        Private myTimeType As String '< TimeType     >


        Public Property DateType() As String
            Get
                Return Me.myDateType
            End Get
            Set(ByVal Value As String)
                Me.myDateType = Value
            End Set
        End Property

        Public Property TimeType() As String
            Get
                Return Me.myTimeType
            End Get
            Set(ByVal Value As String)
                Me.myTimeType = Value
            End Set
        End Property

        Public Sub New()
            myDateType = "Date1"
            myTimeType = "Off"
        End Sub

        Public Function Copy() As CHeaderFooterDateTimeInf
            Dim objAns As New CHeaderFooterDateTimeInf
            With objAns
                .DateType = Me.DateType
                .TimeType = Me.TimeType
            End With
            Return objAns
        End Function

        Public Function Equals(ByVal objInfo As CHeaderFooterDateTimeInf) As Boolean
            With objInfo
                If Me.DateType.Equals(.DateType) = False Then
                    Return False
                End If
                If Me.TimeType.Equals(.TimeType) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' The switch for the distribution number part. Its format is kept in
    ''' CHeaderFooterDistributionNumberInf on the stamp.
    ''' </summary>
    Public Class CHeaderFooterDistributionNumber
        Private myEnable As String

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Sub New()
            myEnable = "On"
        End Sub

        Public Function Copy() As CHeaderFooterDistributionNumber
            Dim objAns As New CHeaderFooterDistributionNumber
            With objAns
                .Enable = Me.Enable
            End With
            Return objAns
        End Function

        Public Function Equals(ByVal objInfo As CHeaderFooterDistributionNumber) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' The distribution number format, kept as plain text.
    ''' </summary>
    Public Class CHeaderFooterDistributionNumberInf
        Private myNumberString As String '< NumberString >
        Private myFormNumber As String '< FormNumber   >
        Private myStartNumber As String '< StartNumber  >


        Public Property NumberString() As String
            Get
                Return Me.myNumberString
            End Get
            Set(ByVal Value As String)
                Me.myNumberString = Value
            End Set
        End Property

        Public Property FormNumber() As String
            Get
                Return Me.myFormNumber
            End Get
            Set(ByVal Value As String)
                Me.myFormNumber = Value
            End Set
        End Property

        Public Property StartNumber() As String
            Get
                Return Me.myStartNumber
            End Get
            Set(ByVal Value As String)
                Me.myStartNumber = Value
            End Set
        End Property

        ''' <summary>
        ''' StartNumber is stored as the text "1" and compared as text, so "1" and "01" count as
        ''' different.
        ''' </summary>
        Public Sub New()
            myNumberString = ""
            myFormNumber = "Variable"
            myStartNumber = "1"
        End Sub

        Public Function Copy() As CHeaderFooterDistributionNumberInf
            Dim objAns As New CHeaderFooterDistributionNumberInf
            With objAns
                .NumberString = Me.NumberString
                .FormNumber = Me.FormNumber
                .StartNumber = Me.StartNumber
            End With
            Return objAns
        End Function

        Public Function Equals(ByVal objInfo As CHeaderFooterDistributionNumberInf) As Boolean
            With objInfo
                If Me.NumberString.Equals(.NumberString) = False Then
                    Return False
                End If
                If Me.FormNumber.Equals(.FormNumber) = False Then
                    Return False
                End If
                If Me.StartNumber.Equals(.StartNumber) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' The switch for the job number part, defaulting to "On".
    ''' </summary>
    Public Class CHeaderFooterJobNumber
        Private myEnable As String

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Sub New()
            myEnable = "On"
        End Sub

        Public Function Copy() As CHeaderFooterJobNumber
            Dim objAns As New CHeaderFooterJobNumber
            With objAns
                .Enable = Me.Enable
            End With
            Return objAns
        End Function

        Public Function Equals(ByVal objInfo As CHeaderFooterJobNumber) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' The switch for the serial number part, defaulting to "On".
    ''' </summary>
    Public Class CHeaderFooterSerialNumber
        Private myEnable As String

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Sub New()
            myEnable = "On"
        End Sub

        Public Function Copy() As CHeaderFooterSerialNumber
            Dim objAns As New CHeaderFooterSerialNumber
            With objAns
                .Enable = Me.Enable
            End With
            Return objAns
        End Function

        Public Function Equals(ByVal objInfo As CHeaderFooterSerialNumber) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' XmlType names the XML type "HeaderFooterStamp" instead of the class name. Renaming the class
    ''' leaves serialized data unchanged, but changing this name does not.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="HeaderFooterStamp")>
    Public Class CHeaderFooterStamp
        Private myEnable As String
        Private myHeaderFooterID As String
        Private myHeaderFooterName As String
        Private myOnly1stPage As String
        Private myColor As String
        Private myCharacterSize As String
        Private myCharacterType As String
        Private myDistributionNumberInf As CHeaderFooterDistributionNumberInf
        Private myDateTimeInf As CHeaderFooterDateTimeInf
        Private myHeader As CHeaderFooter
        Private myFooter As CHeaderFooter

        ''' <summary>
        ''' CharacterType stores these values as-is and Equals compares them as text, so use the
        ''' constants rather than retyping the literals.
        ''' </summary>
        Public Const CHARACTERTYPE_SERIF As String = "Serif"

        Public Const CHARACTERTYPE_SUNSERIF As String = "SunSerif"


        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property HeaderFooterID() As String
            Get
                Return myHeaderFooterID
            End Get
            Set(ByVal Value As String)
                myHeaderFooterID = Value
            End Set
        End Property

        Public Property HeaderFooterName() As String
            Get
                Return myHeaderFooterName
            End Get
            Set(ByVal Value As String)
                myHeaderFooterName = Value
            End Set
        End Property

        Public Property Only1stPage() As String
            Get
                Return myOnly1stPage
            End Get
            Set(ByVal Value As String)
                myOnly1stPage = Value
            End Set
        End Property

        Public Property Color() As String
            Get
                Return myColor
            End Get
            Set(ByVal Value As String)
                myColor = Value
            End Set
        End Property

        Public Property CharacterSize() As String
            Get
                Return myCharacterSize
            End Get
            Set(ByVal Value As String)
                myCharacterSize = Value
            End Set
        End Property

        Public Property CharacterType() As String
            Get
                Return myCharacterType
            End Get
            Set(ByVal Value As String)
                myCharacterType = Value
            End Set
        End Property

        Public Property DistributionNumberInf() As CHeaderFooterDistributionNumberInf
            Get
                Return Me.myDistributionNumberInf
            End Get
            Set(ByVal Value As CHeaderFooterDistributionNumberInf)
                Me.myDistributionNumberInf = Value
            End Set
        End Property

        Public Property DateTimeInf() As CHeaderFooterDateTimeInf
            Get
                Return Me.myDateTimeInf
            End Get
            Set(ByVal Value As CHeaderFooterDateTimeInf)
                Me.myDateTimeInf = Value
            End Set
        End Property

        Public Property Header() As CHeaderFooter
            Get
                Return myHeader
            End Get
            Set(ByVal Value As CHeaderFooter)
                myHeader = Value
            End Set
        End Property

        Public Property Footer() As CHeaderFooter
            Get
                Return myFooter
            End Get
            Set(ByVal Value As CHeaderFooter)
                myFooter = Value
            End Set
        End Property
        Public Sub New()
            ' Enable starts as "", unlike the "On"/"Off" defaults elsewhere here. A fresh stamp
            ' therefore compares unequal to one whose Enable has been set.
            Me.Enable = ""
            ' Every fresh stamp gets ID "1", so a caller adding several stamps must assign
            ' distinct IDs.
            Me.HeaderFooterID = "1"
            Me.HeaderFooterName = ""
            Me.Only1stPage = "Off"
            Me.Color = "Black"
            Me.CharacterSize = "Point10"
            Me.CharacterType = CHARACTERTYPE_SERIF
            Me.DistributionNumberInf = New CHeaderFooterDistributionNumberInf
            Me.DateTimeInf = New CHeaderFooterDateTimeInf
            ' Header and Footer are separate instances, and Copy keeps them separate, so editing
            ' one never changes the other.
            Me.Header = New CHeaderFooter
            Me.Footer = New CHeaderFooter
        End Sub

        ''' <summary>
        ''' A deep copy: both Inf objects and both header/footer objects are copied through their
        ''' own Copy.
        ''' </summary>
        Public Function Copy() As CHeaderFooterStamp
            Dim objAns As New CHeaderFooterStamp
            With objAns
                .Enable = Me.Enable
                .HeaderFooterID = Me.HeaderFooterID
                .HeaderFooterName = Me.HeaderFooterName
                .Only1stPage = Me.Only1stPage
                .Color = Me.Color
                .CharacterSize = Me.CharacterSize
                .CharacterType = Me.CharacterType
                .DistributionNumberInf = Me.DistributionNumberInf.Copy()
                .DateTimeInf = Me.DateTimeInf.Copy()
                .Header = Me.Header.Copy()
                .Footer = Me.Footer.Copy()
            End With
            Return objAns
        End Function

        ''' <summary>
        ''' Compares all eleven members in order and stops at the first difference. objInfo and
        ''' every member must be non-Nothing. HeaderFooterID counts like any other field, so two
        ''' stamps with the same content but different IDs are unequal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CHeaderFooterStamp) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.HeaderFooterID.Equals(.HeaderFooterID) = False Then
                    Return False
                End If
                If Me.HeaderFooterName.Equals(.HeaderFooterName) = False Then
                    Return False
                End If
                If Me.Only1stPage.Equals(.Only1stPage) = False Then
                    Return False
                End If
                If Me.Color.Equals(.Color) = False Then
                    Return False
                End If
                If Me.CharacterSize.Equals(.CharacterSize) = False Then
                    Return False
                End If
                If Me.CharacterType.Equals(.CharacterType) = False Then
                    Return False
                End If
                If Me.DistributionNumberInf.Equals(.DistributionNumberInf) = False Then
                    Return False
                End If
                If Me.DateTimeInf.Equals(.DateTimeInf) = False Then
                    Return False
                End If
                If Me.Header.Equals(.Header) = False Then
                    Return False
                End If
                If Me.Footer.Equals(.Footer) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' A typed list of stamps. Contains, IndexOf and Remove match by instance, because the stamp's
    ''' Equals is an overload, not an override of Object.Equals.
    ''' </summary>
    Public Class CHeaderFooterStampList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As CHeaderFooterStamp
            Get
                Return CType(List.Item(index), CHeaderFooterStamp)
            End Get
            Set(ByVal Value As CHeaderFooterStamp)
                List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CHeaderFooterStamp) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CHeaderFooterStamp) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CHeaderFooterStamp)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CHeaderFooterStamp)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CHeaderFooterStamp) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Fills the new list with copies of each stamp, so the two lists share no stamp objects. A
        ''' Nothing item makes this throw.
        ''' </summary>
        Public Function Copy() As CHeaderFooterStampList
            Dim objAns As New CHeaderFooterStampList
            For Me_i As Integer = 0 To Me.Count - 1
                objAns.Add(Me.Item(Me_i).Copy())
            Next
            Return objAns
        End Function

        Public Function Equals(ByVal objInfo As CHeaderFooterStampList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            ' Checking Count first keeps the index in range. The comparison depends on order, so
            ' reordered stamps compare as unequal.
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For Me_i As Integer = 0 To Me.Count - 1
                If objInfo.Item(Me_i).Equals(Me.Item(Me_i)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

    End Class
End Namespace
