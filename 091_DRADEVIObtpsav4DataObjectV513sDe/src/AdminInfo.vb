' Holds a device's counter and consumable readings as string-valued objects that XmlSerializer can
' map, each type tagged with its own XML namespace. Leaf classes, such as the per-type counter
' entries and the consumable level and date parts, keep only strings that start as empty text. The
' list classes wrap CollectionBase and add typed access, a deep Copy and an order-sensitive
' Equals. CDetailCounterInfo and CConsumable are built from these parts and pass Copy and Equals
' down to them, so a copy shares no mutable object with its source. Most counter lists also offer
' GetByType, which finds an entry by an enum member's name and parses its count text into a Long.
Imports System.Xml.Serialization

Namespace Counter.Parameter

    ''' <summary>
    ''' Copy Counter Info
    ''' </summary>
    <XmlType(Namespace:="DataObjectV513s.Device.AdminInfo.Counter.Parameter")> _
    Public Class CCopyCounterInfo

        ''' <summary>
        ''' Both fields hold raw text and nothing here checks that myCount is numeric. A bad value
        ''' only shows up when the owning list's GetByType parses it.
        ''' </summary>
        Private myType As String
        Private myCount As String

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property
        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal value As String)
                myCount = value
            End Set
        End Property

        ''' <summary>
        ''' Both fields start as empty text rather than Nothing, so Equals on a new object can call
        ''' String.Equals on them without a NullReferenceException.
        ''' </summary>
        Public Sub New()
            myType = ""
            myCount = ""
        End Sub

        ''' <summary>
        ''' Copies field by field into a new object. String is immutable, so sharing the same string
        ''' references still gives an independent copy.
        ''' </summary>
        Public Function Copy() As CCopyCounterInfo

            Dim objInfo As New CCopyCounterInfo

            With objInfo
                .Type = Me.Type
                .Count = Me.Count
            End With

            ' Assigning to the function name sets the return value. Clearing the local afterwards
            ' does not touch the reference already handed back.
            Copy = objInfo
            objInfo = Nothing

        End Function

        ''' <summary>
        ''' Compares with ordinal, case-sensitive String.Equals, so "BwTotal" and "bwtotal" differ.
        ''' It takes a typed argument and does not override Object.Equals, so the list's IndexOf,
        ''' Contains and Remove still match by reference. A Nothing argument raises
        ''' NullReferenceException at the first .Type read, and so does a Type set to Nothing on
        ''' this object.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCopyCounterInfo) As Boolean

            With objInfo

                '各項目が一致しているか調べる
                If Not Type.Equals(.Type) Then Return False
                ' Count is compared as text, so "0100" and "100" are unequal even though GetByType
                ' would parse both to 100.
                If Not Count.Equals(.Count) Then Return False

            End With

            Equals = True

        End Function

    End Class

End Namespace

Namespace Counter

    ''' <summary>
    ''' Copy Counter Info List
    ''' </summary>
    <XmlType(Namespace:="DataObjectV513s.Device.AdminInfo.Counter")> _
    Public Class CCopyCounterInfoList
        Inherits CollectionBase

        ''' <summary>
        ''' GetByType matches on these members' names as text, not on their numeric values. Renaming
        ''' a member changes which Type string it finds; reordering members changes nothing.
        ''' </summary>
        Public Enum ETotalCopyCounterType
            BwTotal
            FullColorTotal
            MonoColorTotal
            BiColorTotal
            BwLarge
            FullColorLarge
            MonoColorLarge
            BiColorLarge
        End Enum

        ''' <summary>
        ''' XmlSerializer needs this empty public constructor to create the list before it fills it
        ''' through Add.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' An out-of-range index raises ArgumentOutOfRangeException from the inner list. The CType
        ''' cast holds because Add, Insert and this setter only accept CCopyCounterInfo.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As Parameter.CCopyCounterInfo
            Get
                Return CType(List.Item(index), Parameter.CCopyCounterInfo)
            End Get
            Set(ByVal Value As Parameter.CCopyCounterInfo)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the zero-based position of the new entry. CollectionBase validates the value
        ''' first and rejects Nothing with ArgumentNullException.
        ''' </summary>
        Public Function Add(ByVal value As Parameter.CCopyCounterInfo) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' Matches by reference because the entry type does not override Object.Equals. A
        ''' field-equal copy of an entry returns -1.
        ''' </summary>
        Public Function IndexOf(ByVal value As Parameter.CCopyCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CCopyCounterInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' CollectionBase raises ArgumentException when this exact instance is not in the list.
        ''' </summary>
        Public Sub Remove(ByVal value As Parameter.CCopyCounterInfo)
            List.Remove(value)
        End Sub

        Public Overloads Function Contains(ByVal value As Parameter.CCopyCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Builds a deep copy by calling Copy on each entry in order, so editing an entry of the
        ''' result leaves this list unchanged.
        ''' </summary>
        Public Function Copy() As CCopyCounterInfoList

            Dim objInfo As New CCopyCounterInfoList
            Dim i As Integer

            With objInfo
                For i = 0 To Me.Count - 1
                    .Add(Me.Item(i).Copy)
                Next
            End With

            Copy = objInfo
            objInfo = Nothing

        End Function

        ''' <summary>
        ''' The lists are equal only when they hold the same number of entries and each pair at the
        ''' same index is field-equal. For example, [BwTotal=10, FullColorTotal=5] against
        ''' [FullColorTotal=5, BwTotal=10] returns False at index 0.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCopyCounterInfoList) As Boolean

            With objInfo

                ' With does not dereference its target until a member is read, so this Nothing
                ' check runs before any access.
                If (objInfo Is Nothing) Then Return False
                If Not objInfo.Count = Count Then Return False

                Dim i As Integer
                For i = 0 To Count - 1
                    ' Entries are paired by position. The argument's entry calls Equals with this
                    ' list's entry, so any Type or Count set to Nothing on the argument side
                    ' throws.
                    If Not .Item(i).Equals(Me.Item(i)) Then Return False
                Next

            End With

            Equals = True

        End Function


        ''' <summary>
        ''' Looks up by the enum member's name. _Type.ToString gives text such as "FullColorTotal",
        ''' which must equal an entry's Type exactly, and the first match wins. Its Count goes
        ''' through Convert.ToInt64: "1500" gives 1500 and Nothing gives 0. Empty or non-numeric
        ''' text raises FormatException, and too many digits raise OverflowException.
        ''' </summary>
        Public Function GetByType(ByVal _Type As ETotalCopyCounterType) As Long

            Dim myType As String = _Type.ToString

            For i As Integer = 0 To Me.Count - 1
                If Item(i).Type.Equals(myType) Then
                    Return Convert.ToInt64(Item(i).Count)
                End If
            Next

            ' -1 means no entry has that type name. An entry whose Count text is "-1" returns the
            ' same value.
            Return -1L
        End Function
    End Class

End Namespace

Namespace Counter

    ''' <summary>
    ''' Counter Information Class
    ''' </summary>
    <XmlType(Namespace:="DataObjectV513s.Device.AdminInfo.Counter")> _
    Public Class CDetailCounterInfo

        ''' <summary>
        ''' The constructor creates both lists, so they are only Nothing if a setter assigns
        ''' Nothing.
        ''' </summary>
        Private myBySizeCounterInfoList As Parameter.CBySizeCounterInfoList
        Private myModeCounterInfoList As Parameter.CModeCounterInfoList

        Public Property BySizeCounterInfoList() As Parameter.CBySizeCounterInfoList
            Get
                Return myBySizeCounterInfoList
            End Get
            Set(ByVal value As Parameter.CBySizeCounterInfoList)
                myBySizeCounterInfoList = value
            End Set
        End Property

        Public Property ModeCounterInfoList() As Parameter.CModeCounterInfoList
            Get
                Return myModeCounterInfoList
            End Get
            Set(ByVal value As Parameter.CModeCounterInfoList)
                myModeCounterInfoList = value
            End Set
        End Property

        Public Sub New()
            myBySizeCounterInfoList = New Parameter.CBySizeCounterInfoList
            myModeCounterInfoList = New Parameter.CModeCounterInfoList
        End Sub

        ''' <summary>
        ''' Deep copy: each list is replaced by its own Copy, so the result shares no list or entry
        ''' with this object. If either list has been set to Nothing, this throws
        ''' NullReferenceException.
        ''' </summary>
        Public Function Copy() As CDetailCounterInfo
            Dim objInfo As New CDetailCounterInfo
            With objInfo
                .BySizeCounterInfoList = Me.BySizeCounterInfoList.Copy
                .ModeCounterInfoList = Me.ModeCounterInfoList.Copy
            End With
            Copy = objInfo
            objInfo = Nothing
        End Function

        ''' <summary>
        ''' Checks the by-size list first and stops at the first difference. A Nothing argument
        ''' throws when its list is read. A Nothing list on the argument side makes that list
        ''' comparison return False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDetailCounterInfo) As Boolean
            With objInfo
                If Me.BySizeCounterInfoList.Equals(.BySizeCounterInfoList) = False Then Equals = False : Exit Function
                If Me.ModeCounterInfoList.Equals(.ModeCounterInfoList) = False Then Equals = False : Exit Function
            End With
            Equals = True
        End Function

    End Class

End Namespace


Namespace Comsumable

    ''' <summary>
    ''' Comsumable's information
    ''' </summary>
    <XmlType(Namespace:="DataObjectV513s.Device.AdminInfo.Comsumable")> _
    Public Class CConsumable

        ''' <summary>
        ''' Three parts are objects with their own Copy and Equals, and the other three are strings.
        ''' The constructor fills all six so that Copy and Equals can call into them without Nothing
        ''' checks.
        ''' </summary>
        Private myName As String
        Private myCurrentLevel As CConsumableCurrentLevel
        Private myStartDate As CStartDate
        Private myEndForecast As CEndForecast
        Private myType As String
        Private myColor As String

        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        Public Property CurrentLevel() As CConsumableCurrentLevel
            Get
                Return myCurrentLevel
            End Get
            Set(ByVal value As CConsumableCurrentLevel)
                myCurrentLevel = value
            End Set
        End Property

        Public Property StartDate() As CStartDate
            Get
                Return myStartDate
            End Get
            Set(ByVal value As CStartDate)
                myStartDate = value
            End Set
        End Property

        Public Property EndForecast() As CEndForecast
            Get
                Return myEndForecast
            End Get
            Set(ByVal value As CEndForecast)
                myEndForecast = value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        Public Property Color() As String
            Get
                Return myColor
            End Get
            Set(ByVal value As String)
                myColor = value
            End Set
        End Property

        Public Sub New()
            myName = ""
            myCurrentLevel = New CConsumableCurrentLevel
            myStartDate = New CStartDate
            myEndForecast = New CEndForecast
            myType = ""
            myColor = ""
        End Sub

        ''' <summary>
        ''' Strings are shared as they are, while CurrentLevel, StartDate and EndForecast are
        ''' duplicated through their own Copy. Later edits to those parts on either object stay
        ''' separate.
        ''' </summary>
        Public Function Copy() As CConsumable
            Dim objInfo As New CConsumable
            With objInfo
                .Name = Me.Name
                .CurrentLevel = Me.CurrentLevel.Copy
                .StartDate = Me.StartDate.Copy
                .EndForecast = Me.EndForecast.Copy
                .Type = Me.Type
                .Color = Me.Color
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Checks the fields in declaration order and returns False at the first mismatch, using
        ''' ordinal text comparison throughout. A Nothing argument, or a part set to Nothing on this
        ''' object, raises NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CConsumable) As Boolean
            With objInfo
                If Not Me.Name.Equals(.Name) Then Return False

                If Not Me.CurrentLevel.Equals(.CurrentLevel) Then Return False
                If Not Me.StartDate.Equals(.StartDate) Then Return False
                If Not Me.EndForecast.Equals(.EndForecast) Then Return False

                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Color.Equals(.Color) Then Return False
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' CConsumableCurrentLevel の概要の説明です
    ''' </summary>
    <XmlType(Namespace:="DataObjectV513s.Device.AdminInfo.Comsumable")> _
    Public Class CConsumableCurrentLevel

        ''' <summary>
        ''' Both values are kept as text exactly as received; no range or format is enforced.
        ''' </summary>
        Private myLevelPer As String
        Private myLevelState As String

        Public Property LevelPer() As String
            Get
                Return myLevelPer
            End Get
            Set(ByVal value As String)
                myLevelPer = value
            End Set
        End Property

        Public Property LevelState() As String
            Get
                Return myLevelState
            End Get
            Set(ByVal value As String)
                myLevelState = value
            End Set
        End Property

        ''' <summary>
        ''' Empty text here lets Equals compare a fresh object without a Nothing check.
        ''' </summary>
        Public Sub New()
            myLevelPer = ""
            myLevelState = ""
        End Sub

        ''' <summary>
        ''' Both fields are strings, so a field-by-field copy fully separates the new object.
        ''' </summary>
        Public Function Copy() As CConsumableCurrentLevel
            Dim objInfo As New CConsumableCurrentLevel
            With objInfo
                .LevelPer = Me.LevelPer
                .LevelState = Me.LevelState
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Both values must match exactly as text, so "50" and "050" are unequal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CConsumableCurrentLevel) As Boolean
            With objInfo
                If Not Me.LevelPer.Equals(.LevelPer) Then Return False
                If Not Me.LevelState.Equals(.LevelState) Then Return False
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' CEndForecast の概要の説明です
    ''' </summary>
    <XmlType(Namespace:="DataObjectV513s.Device.AdminInfo.Comsumable")> _
    Public Class CEndForecast

        ''' <summary>
        ''' Year, Month and Day are separate strings, not a DateTime, so no calendar check applies
        ''' and an unset part stays as empty text.
        ''' </summary>
        Private myYear As String
        Private myMonth As String
        Private myDay As String

        Public Property Year() As String
            Get
                Return myYear
            End Get
            Set(ByVal value As String)
                myYear = value
            End Set
        End Property

        Public Property Month() As String
            Get
                Return myMonth
            End Get
            Set(ByVal value As String)
                myMonth = value
            End Set
        End Property

        Public Property Day() As String
            Get
                Return myDay
            End Get
            Set(ByVal value As String)
                myDay = value
            End Set
        End Property

        Public Sub New()
            myYear = ""
            myMonth = ""
            myDay = ""
        End Sub

        ''' <summary>
        ''' All three parts are strings, so copying them one by one gives an independent object.
        ''' </summary>
        Public Function Copy() As CEndForecast
            Dim objInfo As New CEndForecast
            With objInfo
                .Year = Me.Year
                .Month = Me.Month
                .Day = Me.Day
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares part by part with ordinal text equality, so a Month of "2" and one of "02" are
        ''' unequal even if they name the same month.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CEndForecast) As Boolean
            With objInfo
                If Not Me.Year.Equals(.Year) Then Return False
                If Not Me.Month.Equals(.Month) Then Return False
                If Not Me.Day.Equals(.Day) Then Return False
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' CStartDate の概要の説明です
    ''' </summary>
    <XmlType(Namespace:="DataObjectV513s.Device.AdminInfo.Comsumable")> _
    Public Class CStartDate

        ''' <summary>
        ''' Same three-string layout as CEndForecast, but the two classes are separate types with
        ''' separate XML mapping and cannot be compared with each other.
        ''' </summary>
        Private myYear As String
        Private myMonth As String
        Private myDay As String

        Public Property Year() As String
            Get
                Return myYear
            End Get
            Set(ByVal value As String)
                myYear = value
            End Set
        End Property

        Public Property Month() As String
            Get
                Return myMonth
            End Get
            Set(ByVal value As String)
                myMonth = value
            End Set
        End Property

        Public Property Day() As String
            Get
                Return myDay
            End Get
            Set(ByVal value As String)
                myDay = value
            End Set
        End Property

        Public Sub New()
            myYear = ""
            myMonth = ""
            myDay = ""
        End Sub

        ''' <summary>
        ''' A plain field-by-field copy is enough because every field is an immutable string.
        ''' </summary>
        Public Function Copy() As CStartDate
            Dim objInfo As New CStartDate
            With objInfo
                .Year = Me.Year
                .Month = Me.Month
                .Day = Me.Day
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Returns False at the first differing part. A Nothing argument raises
        ''' NullReferenceException when .Year is read.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CStartDate) As Boolean
            With objInfo
                If Not Me.Year.Equals(.Year) Then Return False
                If Not Me.Month.Equals(.Month) Then Return False
                If Not Me.Day.Equals(.Day) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace

Namespace Counter

    ''' <summary>
    ''' Total Counter Info List
    ''' </summary>
    <XmlType(Namespace:="DataObjectV513s.Device.AdminInfo.Counter")> _
    Public Class CTotalCounterInfoList
        Inherits CollectionBase

        ''' <summary>
        ''' GetByType uses these member names as the Type text to find, so an entry is found only if
        ''' its Type spells one of these five names exactly.
        ''' </summary>
        Public Enum ETotalCounterType2
            Total
            DuplexTotal
            Document
            Paper
            TotalLarge
        End Enum

        ''' <summary>
        ''' Needed by XmlSerializer to create the list before adding entries.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' The cast is valid because only CTotalCounterInfo values can enter through Add, Insert or
        ''' this setter. A bad index raises ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As Parameter.CTotalCounterInfo
            Get
                Return CType(List.Item(index), Parameter.CTotalCounterInfo)
            End Get
            Set(ByVal Value As Parameter.CTotalCounterInfo)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the new entry's index. Nothing is rejected by CollectionBase validation with
        ''' ArgumentNullException.
        ''' </summary>
        Public Function Add(ByVal value As Parameter.CTotalCounterInfo) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' Reference match only: a separate object with the same Type and Count is not found and
        ''' gives -1.
        ''' </summary>
        Public Function IndexOf(ByVal value As Parameter.CTotalCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CTotalCounterInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Throws ArgumentException if the given instance is not in the list.
        ''' </summary>
        Public Sub Remove(ByVal value As Parameter.CTotalCounterInfo)
            List.Remove(value)
        End Sub

        Public Overloads Function Contains(ByVal value As Parameter.CTotalCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Same deep-copy pattern as the copy counter list: each CTotalCounterInfo is cloned into a
        ''' fresh list in the same order.
        ''' </summary>
        Public Function Copy() As CTotalCounterInfoList

            Dim objInfo As New CTotalCounterInfoList
            Dim i As Integer

            With objInfo
                For i = 0 To Me.Count - 1
                    .Add(Me.Item(i).Copy)
                Next
            End With

            Copy = objInfo
            objInfo = Nothing

        End Function

        ''' <summary>
        ''' Equal only with the same count and field-equal entries at each index, so reordering
        ''' entries makes the lists unequal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTotalCounterInfoList) As Boolean

            With objInfo

                ' Runs before any member of objInfo is read, so a Nothing argument returns False
                ' instead of throwing.
                If (objInfo Is Nothing) Then Return False
                If Not objInfo.Count = Count Then Return False

                Dim i As Integer
                For i = 0 To Count - 1
                    If Not .Item(i).Equals(Me.Item(i)) Then Return False
                Next

            End With

            Equals = True

        End Function

        ''' <summary>
        ''' For ETotalCounterType2.DuplexTotal, the search text is "DuplexTotal". An entry with
        ''' Count "320" returns 320, and an entry with Count "" raises FormatException.
        ''' </summary>
        Public Function GetByType(ByVal _Type As ETotalCounterType2) As Long

            Dim myType As String = _Type.ToString

            For i As Integer = 0 To Me.Count - 1
                If Item(i).Type.Equals(myType) Then
                    Return Convert.ToInt64(Item(i).Count)
                End If
            Next

            ' No entry has the requested name; a stored count of "-1" would return the same value.
            Return -1L
        End Function

    End Class

End Namespace

Namespace Counter

    ''' <summary>
    ''' Print Counter Info List
    ''' </summary>
    <XmlType(Namespace:="DataObjectV513s.Device.AdminInfo.Counter")> _
    Public Class CPrintCounterInfoList
        Inherits CollectionBase

        ''' <summary>
        ''' Unlike the copy counter enum, this one has no MonoColor members, so GetByType cannot
        ''' look up a print entry under a MonoColor type name.
        ''' </summary>
        Public Enum ETotalPrintCounterType
            BwTotal
            FullColorTotal
            BiColorTotal
            BwLarge
            FullColorLarge
            BiColorLarge
        End Enum

        ''' <summary>
        ''' Public parameterless constructor for XmlSerializer.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' The cast to CPrintCounterInfo holds because the typed Add, Insert and setter are the
        ''' only ways to add entries.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As Parameter.CPrintCounterInfo
            Get
                Return CType(List.Item(index), Parameter.CPrintCounterInfo)
            End Get
            Set(ByVal Value As Parameter.CPrintCounterInfo)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the zero-based index of the added entry. Nothing raises ArgumentNullException.
        ''' </summary>
        Public Function Add(ByVal value As Parameter.CPrintCounterInfo) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As Parameter.CPrintCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CPrintCounterInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Matches by reference; if the instance is absent, CollectionBase raises
        ''' ArgumentException.
        ''' </summary>
        Public Sub Remove(ByVal value As Parameter.CPrintCounterInfo)
            List.Remove(value)
        End Sub

        Public Overloads Function Contains(ByVal value As Parameter.CPrintCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Each entry is copied through CPrintCounterInfo.Copy, so the new list and this one share
        ''' no entry objects.
        ''' </summary>
        Public Function Copy() As CPrintCounterInfoList

            Dim objInfo As New CPrintCounterInfoList
            Dim i As Integer

            With objInfo
                For i = 0 To Me.Count - 1
                    .Add(Me.Item(i).Copy)
                Next
            End With

            Copy = objInfo
            objInfo = Nothing

        End Function

        ''' <summary>
        ''' Order-sensitive comparison: same size and field-equal entries at every index.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPrintCounterInfoList) As Boolean

            With objInfo

                If (objInfo Is Nothing) Then Return False
                If Not objInfo.Count = Count Then Return False

                Dim i As Integer
                For i = 0 To Count - 1
                    If Not .Item(i).Equals(Me.Item(i)) Then Return False
                Next

            End With

            Equals = True

        End Function


        ''' <summary>
        ''' Returns the parsed Count of the first entry whose Type equals the member name, such as
        ''' "BwLarge". Text that is not a whole number raises FormatException.
        ''' </summary>
        Public Function GetByType(ByVal _Type As ETotalPrintCounterType) As Long

            Dim myType As String = _Type.ToString

            For i As Integer = 0 To Me.Count - 1
                If Item(i).Type.Equals(myType) Then
                    Return Convert.ToInt64(Item(i).Count)
                End If
            Next

            ' -1 when no entry carries the requested type name.
            Return -1L
        End Function
    End Class

End Namespace

Namespace Counter.Parameter

    ''' <summary>
    ''' Print Counter Info
    ''' </summary>
    <XmlType(Namespace:="DataObjectV513s.Device.AdminInfo.Counter.Parameter")> _
    Public Class CPrintCounterInfo

        ''' <summary>
        ''' Type and Count are plain text as received; parsing to a number happens only in the
        ''' list's GetByType.
        ''' </summary>
        Private myType As String
        Private myCount As String

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property
        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal value As String)
                myCount = value
            End Set
        End Property

        ''' <summary>
        ''' Empty text defaults keep Equals usable on a freshly constructed entry.
        ''' </summary>
        Public Sub New()
            myType = ""
            myCount = ""
        End Sub

        ''' <summary>
        ''' A new object gets the same two strings; because strings are immutable, later edits to
        ''' either object do not affect the other.
        ''' </summary>
        Public Function Copy() As CPrintCounterInfo

            Dim objInfo As New CPrintCounterInfo

            With objInfo
                .Type = Me.Type
                .Count = Me.Count
            End With

            Copy = objInfo
            objInfo = Nothing

        End Function

        ''' <summary>
        ''' Ordinal, case-sensitive comparison of Type and then Count. A Nothing argument raises
        ''' NullReferenceException. It is an overload, not an override of Object.Equals.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPrintCounterInfo) As Boolean

            With objInfo

                '各項目が一致しているか調べる
                If Not Type.Equals(.Type) Then Return False
                ' Compared as text, so "7" and "07" are unequal.
                If Not Count.Equals(.Count) Then Return False

            End With

            Equals = True

        End Function

    End Class

End Namespace

Namespace Counter

    ''' <summary>
    ''' Scan/Fax Counter Info List
    ''' </summary>
    <XmlType(Namespace:="DataObjectV513s.Device.AdminInfo.Counter")> _
    Public Class CScanFaxCounterInfoList
        Inherits CollectionBase

        ''' <summary>
        ''' These names are the Type texts that GetByType searches for; an entry with a Type spelled
        ''' differently is never found.
        ''' </summary>
        Public Enum ETotalScanFaxCounterType
            DocumentReadTotal
            DocumentReadLarge
            FaxReceive
            FaxSend
            ScanPrintBwTotal
            ScanPrintColorTotal
            ScanPrintBwLarge
            ScanPrintColorLarge
        End Enum

        ''' <summary>
        ''' Parameterless constructor for XmlSerializer.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' An out-of-range index raises ArgumentOutOfRangeException. The cast holds because only
        ''' CScanFaxCounterInfo entries are accepted.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As Parameter.CScanFaxCounterInfo
            Get
                Return CType(List.Item(index), Parameter.CScanFaxCounterInfo)
            End Get
            Set(ByVal Value As Parameter.CScanFaxCounterInfo)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the new entry's position. Nothing is rejected with ArgumentNullException.
        ''' </summary>
        Public Function Add(ByVal value As Parameter.CScanFaxCounterInfo) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As Parameter.CScanFaxCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CScanFaxCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As Parameter.CScanFaxCounterInfo)
            List.Remove(value)
        End Sub

        Public Overloads Function Contains(ByVal value As Parameter.CScanFaxCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Deep copy in the same order; every entry is cloned with its own Copy.
        ''' </summary>
        Public Function Copy() As CScanFaxCounterInfoList

            Dim objInfo As New CScanFaxCounterInfoList
            Dim i As Integer

            With objInfo
                For i = 0 To Me.Count - 1
                    .Add(Me.Item(i).Copy)
                Next
            End With

            Copy = objInfo
            objInfo = Nothing

        End Function

        ''' <summary>
        ''' Fails fast on a differing count, then compares entries pairwise by index.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CScanFaxCounterInfoList) As Boolean

            With objInfo

                If (objInfo Is Nothing) Then Return False
                If Not objInfo.Count = Count Then Return False

                Dim i As Integer
                For i = 0 To Count - 1
                    If Not .Item(i).Equals(Me.Item(i)) Then Return False
                Next

            End With

            Equals = True

        End Function

        ''' <summary>
        ''' For ETotalScanFaxCounterType.FaxSend, the search text is "FaxSend". The first such
        ''' entry's Count, for example "42", is returned as 42.
        ''' </summary>
        Public Function GetByType(ByVal _Type As ETotalScanFaxCounterType) As Long

            Dim myType As String = _Type.ToString

            For i As Integer = 0 To Me.Count - 1
                If Item(i).Type.Equals(myType) Then
                    Return Convert.ToInt64(Item(i).Count)
                End If
            Next

            ' -1 when no entry has the requested Type name.
            Return -1L
        End Function
    End Class

End Namespace

Namespace Counter.Parameter

    ''' <summary>
    ''' Scan/Fax Counter Info
    ''' </summary>
    <XmlType(Namespace:="DataObjectV513s.Device.AdminInfo.Counter.Parameter")> _
    Public Class CScanFaxCounterInfo

        ''' <summary>
        ''' Two raw strings; no numeric check is made when they are set.
        ''' </summary>
        Private myType As String
        Private myCount As String

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property
        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal value As String)
                myCount = value
            End Set
        End Property

        ''' <summary>
        ''' Empty text rather than Nothing, so Equals and Copy work on a new entry.
        ''' </summary>
        Public Sub New()
            myType = ""
            myCount = ""
        End Sub

        ''' <summary>
        ''' Copies both strings into a new entry; the list's Copy relies on this to build its deep
        ''' copy.
        ''' </summary>
        Public Function Copy() As CScanFaxCounterInfo

            Dim objInfo As New CScanFaxCounterInfo

            With objInfo
                .Type = Me.Type
                .Count = Me.Count
            End With

            Copy = objInfo
            objInfo = Nothing

        End Function

        ''' <summary>
        ''' Overload taking this exact type; Object.Equals is not overridden, so list lookups stay
        ''' by reference.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CScanFaxCounterInfo) As Boolean

            With objInfo

                '各項目が一致しているか調べる
                If Not Type.Equals(.Type) Then Return False
                ' Count is compared as text, not as a number.
                If Not Count.Equals(.Count) Then Return False

            End With

            Equals = True

        End Function

    End Class

    ''' <summary>
    ''' By Size Counter Info List
    ''' </summary>
    <XmlType(Namespace:="DataObjectV513s.Device.AdminInfo.Counter.Parameter")> _
    Public Class CBySizeCounterInfoList
        Inherits CollectionBase

        ''' <summary>
        ''' GetByType compares these names with SizeCode text, so entries must use the exact member
        ''' spelling, for example "In8_1_2x11". The numeric enum values play no part.
        ''' </summary>
        Public Enum EComSizeCode
            A3
            B4
            A4
            B5
            A5
            B6
            A6
            Fls1
            Fls2
            Fls3
            Fls4
            Fls5
            Fls6
            In11x17
            In8_1_2x14
            In8_1_2x11
            In7_1_4x10_1_2
            In5_1_2x8_1_2
            JapanesePostCard
            Unknown
        End Enum

        ''' <summary>
        ''' Parameterless constructor, needed by XmlSerializer and by Copy.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' The cast holds because only CBySizeCounterInfo entries can be added. A bad index raises
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CBySizeCounterInfo
            Get
                Return CType(List.Item(index), CBySizeCounterInfo)
            End Get
            Set(ByVal Value As CBySizeCounterInfo)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the new entry's index. Nothing is rejected with ArgumentNullException.
        ''' </summary>
        Public Function Add(ByVal value As CBySizeCounterInfo) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CBySizeCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CBySizeCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CBySizeCounterInfo)
            List.Remove(value)
        End Sub

        Public Overloads Function Contains(ByVal value As CBySizeCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Clones each entry in order, so CDetailCounterInfo.Copy gets an independent by-size list.
        ''' </summary>
        Public Function Copy() As CBySizeCounterInfoList
            Dim objInfo As New CBySizeCounterInfoList
            With objInfo
                For i As Integer = 0 To Me.Count - 1
                    .Add(Me.Item(i).Copy)
                Next i
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Equal only when both lists have the same length and field-equal entries at matching
        ''' positions.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CBySizeCounterInfoList) As Boolean
            With objInfo
                If (objInfo Is Nothing) Then Return False
                '配列数を比較する
                If Not .Count = Count Then Return False
                For i As Integer = 0 To Count - 1
                    '各項目が一致しているか調べる
                    If Not .Item(i).Equals(Me.Item(i)) Then Return False
                Next i
            End With
            Return True
        End Function

        ''' <summary>
        ''' Matches on SizeCode only and ignores Index and PaperType. If two entries share size code
        ''' "A4" with different paper types, only the first entry's Count is returned.
        ''' </summary>
        Public Function GetByType(ByVal _Type As EComSizeCode) As Long

            Dim myType As String = _Type.ToString

            For i As Integer = 0 To Me.Count - 1
                If Item(i).SizeCode.Equals(myType) Then
                    Return Convert.ToInt64(Item(i).Count)
                End If
            Next

            ' -1 when no entry has the requested size code.
            Return -1L
        End Function

    End Class

    ''' <summary>
    ''' By Size Counter Info
    ''' </summary>
    <XmlType(Namespace:="DataObjectV513s.Device.AdminInfo.Counter.Parameter")> _
    Public Class CBySizeCounterInfo

        ''' <summary>
        ''' Index is stored text, not the entry's position in the list; Equals compares it like any
        ''' other field.
        ''' </summary>
        Private myIndex As String
        Private mySizeCode As String
        Private myPaperType As String
        Private myCount As String

        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        Public Property SizeCode() As String
            Get
                Return mySizeCode
            End Get
            Set(ByVal value As String)
                mySizeCode = value
            End Set
        End Property

        Public Property PaperType() As String
            Get
                Return myPaperType
            End Get
            Set(ByVal value As String)
                myPaperType = value
            End Set
        End Property

        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal value As String)
                myCount = value
            End Set
        End Property

        ''' <summary>
        ''' All four fields start as empty text so Equals can compare them without Nothing checks.
        ''' </summary>
        Public Sub New()
            myIndex = ""
            mySizeCode = ""
            myPaperType = ""
            myCount = ""
        End Sub

        ''' <summary>
        ''' All four fields are immutable strings, so a field-by-field copy is independent of this
        ''' entry.
        ''' </summary>
        Public Function Copy() As CBySizeCounterInfo
            Dim objInfo As New CBySizeCounterInfo
            With objInfo
                .Index = Me.Index
                .SizeCode = Me.SizeCode
                .PaperType = Me.PaperType
                .Count = Me.Count
            End With
            Copy = objInfo
            objInfo = Nothing
        End Function

        ''' <summary>
        ''' Compares Index, SizeCode, PaperType and Count in that order; all four must match exactly
        ''' as ordinal text.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CBySizeCounterInfo) As Boolean
            With objInfo
                '各項目が一致しているか調べる
                If Not Index.Equals(.Index) Then Return False
                If Not SizeCode.Equals(.SizeCode) Then Return False
                If Not PaperType.Equals(.PaperType) Then Return False
                If Not Count.Equals(.Count) Then Return False
            End With

            Equals = True
        End Function

    End Class

    ''' <summary>
    ''' Mode Counter Info List
    ''' </summary>
    <XmlType(Namespace:="DataObjectV513s.Device.AdminInfo.Counter.Parameter")> _
    Public Class CModeCounterInfoList
        Inherits CollectionBase

        ''' <summary>
        ''' Parameterless constructor for XmlSerializer.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' This list has no type lookup, so entries are reached only by index, by reference search
        ''' or by enumeration.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CModeCounterInfo
            Get
                Return CType(List.Item(index), CModeCounterInfo)
            End Get
            Set(ByVal Value As CModeCounterInfo)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the new entry's index. Nothing raises ArgumentNullException from CollectionBase
        ''' validation.
        ''' </summary>
        Public Function Add(ByVal value As CModeCounterInfo) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CModeCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CModeCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CModeCounterInfo)
            List.Remove(value)
        End Sub

        Public Overloads Function Contains(ByVal value As CModeCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Each CModeCounterInfo is cloned in order, which gives CDetailCounterInfo.Copy a fully
        ''' separate mode list.
        ''' </summary>
        Public Function Copy() As CModeCounterInfoList
            Dim objInfo As New CModeCounterInfoList
            With objInfo
                For i As Integer = 0 To Me.Count - 1
                    .Add(Me.Item(i).Copy)
                Next i
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Order-sensitive: the same entries in a different order make the lists unequal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CModeCounterInfoList) As Boolean
            With objInfo
                If (objInfo Is Nothing) Then Return False
                '配列数を比較する
                If Not .Count = Count Then Return False
                For i As Integer = 0 To Count - 1
                    '各項目が一致しているか調べる
                    If Not .Item(i).Equals(Me.Item(i)) Then Return False
                Next i
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Mode Counter Info
    ''' </summary>
    <XmlType(Namespace:="DataObjectV513s.Device.AdminInfo.Counter.Parameter")> _
    Public Class CModeCounterInfo

        ''' <summary>
        ''' Type and Count are free text; this class sets no format for either.
        ''' </summary>
        Private myType As String
        Private myCount As String

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property
        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal value As String)
                myCount = value
            End Set
        End Property

        ''' <summary>
        ''' Empty defaults keep Equals from meeting Nothing on a new entry.
        ''' </summary>
        Public Sub New()
            myType = ""
            myCount = ""
        End Sub

        ''' <summary>
        ''' Copies both strings into a new entry; used by CModeCounterInfoList.Copy.
        ''' </summary>
        Public Function Copy() As CModeCounterInfo
            Dim objInfo As New CModeCounterInfo
            With objInfo
                .Type = Me.Type
                .Count = Me.Count
            End With
            Copy = objInfo
            objInfo = Nothing
        End Function

        ''' <summary>
        ''' Both fields must match exactly as ordinal text. A Nothing argument raises
        ''' NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CModeCounterInfo) As Boolean
            With objInfo
                '各項目が一致しているか調べる
                If Not Type.Equals(.Type) Then Return False
                If Not Count.Equals(.Count) Then Return False
            End With

            Equals = True
        End Function

    End Class


    ''' <summary>
    ''' Total Counter Info
    ''' </summary>
    <XmlType(Namespace:="DataObjectV513s.Device.AdminInfo.Counter.Parameter")> _
    Public Class CTotalCounterInfo

        ''' <summary>
        ''' Raw Type and Count text; CTotalCounterInfoList.GetByType parses Count to a Long and
        ''' matches Type against ETotalCounterType2 names.
        ''' </summary>
        Private myType As String
        Private myCount As String

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property
        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal value As String)
                myCount = value
            End Set
        End Property

        ''' <summary>
        ''' Empty text defaults, so a new entry can be compared and copied at once.
        ''' </summary>
        Public Sub New()
            myType = ""
            myCount = ""
        End Sub

        ''' <summary>
        ''' Copies both strings into a new entry; the list's Copy calls this for each element.
        ''' </summary>
        Public Function Copy() As CTotalCounterInfo
            Dim objInfo As New CTotalCounterInfo
            With objInfo
                .Type = Me.Type
                .Count = Me.Count
            End With
            Copy = objInfo
            objInfo = Nothing
        End Function

        ''' <summary>
        ''' Type is checked first, then Count, both with ordinal text equality. This overload does
        ''' not change how the list's Contains or IndexOf match.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTotalCounterInfo) As Boolean
            With objInfo
                '各項目が一致しているか調べる
                If Not Type.Equals(.Type) Then Return False
                If Not Count.Equals(.Count) Then Return False
            End With

            Equals = True
        End Function

    End Class

End Namespace
