' Defines XML-serializable data objects for a device's administrative information: certificate
' validity and public-key details, consumable levels with start and forecast-end dates, page and
' copy counters, external certificate lists, enabled-function status, and IEEE 802.1X connection
' status. Each class keeps its state in private fields behind plain properties. Those fields start
' as empty strings, "0" or fresh child objects, so a new instance holds no Nothing members. Copy
' builds a new instance and calls Copy on every child object and list entry rather than sharing
' the references. Equals walks the same members in declaration order, delegates to the children's
' Equals, and returns False at the first difference.
Imports System.Xml.Serialization
Imports System.Xml.Schema

Namespace AdminInfo
    Namespace Certificate
        ''' <summary>
        ''' Holds the two bounds of a certificate's validity period as raw strings; nothing here
        ''' parses them or checks their order, so any text the serializer or a caller supplies is
        ''' kept as is.
        ''' </summary>
        <XmlType(Namespace:="DataObjectV613.Device.AdminInfo.Certificate")> Public Class CCertificateInfValidity
            Private mynotBefore As String = ""
            Public Property notBefore As String
                Get
                    Return mynotBefore
                End Get
                Set(value As String)
                    mynotBefore = value
                End Set
            End Property
            Private mynotAfter As String = ""
            Public Property notAfter As String
                Get
                    Return mynotAfter
                End Get
                Set(value As String)
                    mynotAfter = value
                End Set
            End Property
            Public Function Copy() As CCertificateInfValidity
                Return New CCertificateInfValidity() With {.notBefore = Me.notBefore, .notAfter = Me.notAfter}
            End Function
            ''' <summary>
            ''' Compares both bounds with String.Equals, which is ordinal and case-sensitive, so the
            ''' same moment written in different text counts as unequal. objInfo and both of this
            ''' instance's strings must be non-Nothing, because the With block and the Equals calls
            ''' dereference them without a check.
            ''' </summary>
            Public Function Equals(objInfo As CCertificateInfValidity) As Boolean
                With objInfo
                    If Me.notBefore.Equals(.notBefore) = False Then Return False
                    If Me.notAfter.Equals(.notAfter) = False Then Return False
                End With
                Return True
            End Function
            ''' <summary>
            ''' Joins the two fields with " - " exactly as stored; for example notBefore "X" and
            ''' notAfter "Y" give "X - Y", and a fresh instance gives " - " because both fields
            ''' start empty.
            ''' </summary>
            Public Function GetTerm() As String
                Return mynotBefore & " - " & mynotAfter
            End Function
        End Class
        ''' <summary>
        ''' Carries the key algorithm, the key itself, the optional unique IDs and the extension
        ''' text as opaque strings; none of them is validated or decoded here.
        ''' </summary>
        <XmlType(Namespace:="DataObjectV613.Device.AdminInfo.Certificate")> Public Class CSubjectPublicKeyInfo
            Private myAlgorithm As String = ""
            Public Property Algorithm As String
                Get
                    Return myAlgorithm
                End Get
                Set(value As String)
                    myAlgorithm = value
                End Set
            End Property
            Private mySubjectPublicKey As String = ""
            Public Property SubjectPublicKey As String
                Get
                    Return mySubjectPublicKey
                End Get
                Set(value As String)
                    mySubjectPublicKey = value
                End Set
            End Property
            Private myIssuerUniqueID As String = ""
            Public Property IssuerUniqueID As String
                Get
                    Return myIssuerUniqueID
                End Get
                Set(value As String)
                    myIssuerUniqueID = value
                End Set
            End Property
            Private mySubjectUniqueID As String = ""
            Public Property SubjectUniqueID As String
                Get
                    Return mySubjectUniqueID
                End Get
                Set(value As String)
                    mySubjectUniqueID = value
                End Set
            End Property
            Private myExtension As String = ""
            Public Property Extension As String
                Get
                    Return myExtension
                End Get
                Set(value As String)
                    myExtension = value
                End Set
            End Property
            ''' <summary>
            ''' Strings are immutable, so assigning each property is enough to make the copy
            ''' independent of the source.
            ''' </summary>
            Public Function Copy() As CSubjectPublicKeyInfo
                Return New CSubjectPublicKeyInfo() With {.Algorithm = Me.Algorithm _
                    , .SubjectPublicKey = Me.SubjectPublicKey _
                    , .IssuerUniqueID = Me.IssuerUniqueID _
                    , .SubjectUniqueID = Me.SubjectUniqueID _
                    , .Extension = Me.Extension
                    }
            End Function
            ''' <summary>
            ''' Checks the five fields in declaration order and stops at the first one that differs;
            ''' all five must match exactly for True.
            ''' </summary>
            Public Function Equals(objInfo As CSubjectPublicKeyInfo) As Boolean
                With objInfo
                    If Me.Algorithm.Equals(.Algorithm) = False Then Return False
                    If Me.SubjectPublicKey.Equals(.SubjectPublicKey) = False Then Return False
                    If Me.IssuerUniqueID.Equals(.IssuerUniqueID) = False Then Return False
                    If Me.SubjectUniqueID.Equals(.SubjectUniqueID) = False Then Return False
                    If Me.Extension.Equals(.Extension) = False Then Return False
                End With
                Return True
            End Function
        End Class
    End Namespace
    Namespace Comsumable
        ''' <summary>
        ''' Groups a consumable's name, type and color with three child objects for current level,
        ''' start date and forecast end. The children are created with the instance, so Copy and
        ''' Equals can call into them directly.
        ''' </summary>
        <XmlType(Namespace:="DataObjectV613.Device.AdminInfo.Comsumable")> Public Class CConsumable
            Private myName As String = ""
            Public Property Name As String
                Get
                    Return myName
                End Get
                Set(value As String)
                    myName = value
                End Set
            End Property
            ''' <summary>
            ''' CurrentLevel stays non-Nothing unless a caller assigns Nothing; Copy and Equals both
            ''' dereference it.
            ''' </summary>
            Private myCurrentLevel As New CConsumableCurrentLevel()
            Public Property CurrentLevel As CConsumableCurrentLevel
                Get
                    Return myCurrentLevel
                End Get
                Set(value As CConsumableCurrentLevel)
                    myCurrentLevel = value
                End Set
            End Property
            Private myStartDate As New CStartDate()
            Public Property StartDate As CStartDate
                Get
                    Return myStartDate
                End Get
                Set(value As CStartDate)
                    myStartDate = value
                End Set
            End Property
            Private myEndForecast As New CEndForecast()
            Public Property EndForecast As CEndForecast
                Get
                    Return myEndForecast
                End Get
                Set(value As CEndForecast)
                    myEndForecast = value
                End Set
            End Property
            Private myType As String = ""
            Public Property Type As String
                Get
                    Return myType
                End Get
                Set(value As String)
                    myType = value
                End Set
            End Property
            Private myColor As String = ""
            Public Property Color As String
                Get
                    Return myColor
                End Get
                Set(value As String)
                    myColor = value
                End Set
            End Property
            ''' <summary>
            ''' Calls Copy on each of the three children instead of assigning them, so editing the
            ''' copy's CurrentLevel, StartDate or EndForecast leaves the source untouched.
            ''' </summary>
            Public Function Copy() As CConsumable
                Return New CConsumable() With {.Name = Me.Name, .CurrentLevel = Me.CurrentLevel.Copy(), .StartDate = Me.StartDate.Copy(), .EndForecast = Me.EndForecast.Copy(), .Type = Me.Type, .Color = Me.Color}
            End Function
            ''' <summary>
            ''' objInfo must not be Nothing, and every string and child member on both sides must be
            ''' set, because each step dereferences them.
            ''' </summary>
            Public Function Equals(objInfo As CConsumable) As Boolean
                With objInfo
                    If Me.Name.Equals(.Name) = False Then Return False
                    ' The nested comparisons use the child classes' Equals, which also stop at
                    ' their first differing field.
                    If Me.CurrentLevel.Equals(.CurrentLevel) = False Then Return False
                    If Me.StartDate.Equals(.StartDate) = False Then Return False
                    If Me.EndForecast.Equals(.EndForecast) = False Then Return False
                    If Me.Type.Equals(.Type) = False Then Return False
                    If Me.Color.Equals(.Color) = False Then Return False
                End With
                Return True
            End Function
        End Class
        ''' <summary>
        ''' Keeps the level value and its state as strings; LevelPer is never parsed, so "50" and
        ''' "050" compare unequal.
        ''' </summary>
        <XmlType(Namespace:="DataObjectV613.Device.AdminInfo.Comsumable")> Public Class CConsumableCurrentLevel
            Private myLevelPer As String = ""
            Public Property LevelPer As String
                Get
                    Return myLevelPer
                End Get
                Set(value As String)
                    myLevelPer = value
                End Set
            End Property
            Private myLevelState As String = ""
            Public Property LevelState As String
                Get
                    Return myLevelState
                End Get
                Set(value As String)
                    myLevelState = value
                End Set
            End Property
            Public Function Copy() As CConsumableCurrentLevel
                Return New CConsumableCurrentLevel() With {.LevelPer = Me.LevelPer, .LevelState = Me.LevelState}
            End Function
            Public Function Equals(objInfo As CConsumableCurrentLevel) As Boolean
                With objInfo
                    If Me.LevelPer.Equals(.LevelPer) = False Then Return False
                    If Me.LevelState.Equals(.LevelState) = False Then Return False
                End With
                Return True
            End Function
        End Class
        ''' <summary>
        ''' Year, month and day are kept as separate strings and are never combined or
        ''' range-checked. Although the shape matches CStartDate, the types are distinct, so one
        ''' cannot be passed to the other's Equals.
        ''' </summary>
        <XmlType(Namespace:="DataObjectV613.Device.AdminInfo.Comsumable")> Public Class CEndForecast
            Private myYear As String = ""
            Public Property Year As String
                Get
                    Return myYear
                End Get
                Set(value As String)
                    myYear = value
                End Set
            End Property
            Private myMonth As String = ""
            Public Property Month As String
                Get
                    Return myMonth
                End Get
                Set(value As String)
                    myMonth = value
                End Set
            End Property
            Private myDay As String = ""
            Public Property Day As String
                Get
                    Return myDay
                End Get
                Set(value As String)
                    myDay = value
                End Set
            End Property
            Public Function Copy() As CEndForecast
                Return New CEndForecast() With {.Year = Me.Year, .Month = Me.Month, .Day = Me.Day}
            End Function
            ''' <summary>
            ''' Compares Year, then Month, then Day; the first mismatch returns False.
            ''' </summary>
            Public Function Equals(objInfo As CEndForecast) As Boolean
                With objInfo
                    If Me.Year.Equals(.Year) = False Then Return False
                    If Me.Month.Equals(.Month) = False Then Return False
                    If Me.Day.Equals(.Day) = False Then Return False
                End With
                Return True
            End Function
        End Class
        ''' <summary>
        ''' Uses the same Year/Month/Day string layout as CEndForecast, and its Copy and Equals
        ''' follow the same field order.
        ''' </summary>
        <XmlType(Namespace:="DataObjectV613.Device.AdminInfo.Comsumable")> Public Class CStartDate
            Private myYear As String = ""
            Public Property Year As String
                Get
                    Return myYear
                End Get
                Set(value As String)
                    myYear = value
                End Set
            End Property
            Private myMonth As String = ""
            Public Property Month As String
                Get
                    Return myMonth
                End Get
                Set(value As String)
                    myMonth = value
                End Set
            End Property
            Private myDay As String = ""
            Public Property Day As String
                Get
                    Return myDay
                End Get
                Set(value As String)
                    myDay = value
                End Set
            End Property
            Public Function Copy() As CStartDate
                Return New CStartDate() With {.Year = Me.Year, .Month = Me.Month, .Day = Me.Day}
            End Function
            Public Function Equals(objInfo As CStartDate) As Boolean
                With objInfo
                    If Me.Year.Equals(.Year) = False Then Return False
                    If Me.Month.Equals(.Month) = False Then Return False
                    If Me.Day.Equals(.Day) = False Then Return False
                End With
                Return True
            End Function
        End Class
    End Namespace
    Namespace Counter
        ''' <summary>
        ''' Unlike the other classes here, its three counters default to "0" rather than "". A
        ''' freshly built instance therefore equals another only if that one's fields are also "0".
        ''' </summary>
        <XmlType(Namespace:="DataObjectV613.Device.AdminInfo.Counter")> Public Class CEcoIndex
            Private myColorPrintPage As String = "0"
            Public Property ColorPrintPage As String
                Get
                    Return myColorPrintPage
                End Get
                Set(value As String)
                    myColorPrintPage = value
                End Set
            End Property
            Private myDuplexPrint As String = "0"
            Public Property DuplexPrint As String
                Get
                    Return myDuplexPrint
                End Get
                Set(value As String)
                    myDuplexPrint = value
                End Set
            End Property
            Private myPageReduce As String = "0"
            Public Property PageReduce As String
                Get
                    Return myPageReduce
                End Get
                Set(value As String)
                    myPageReduce = value
                End Set
            End Property
            ''' <summary>
            ''' Explicit parameterless constructor; XmlSerializer needs one to create instances
            ''' while reading.
            ''' </summary>
            Public Sub New()
            End Sub
            ''' <summary>
            ''' Copies the three counter strings exactly as they are; the "0" defaults are not
            ''' reapplied.
            ''' </summary>
            Public Function Copy() As CEcoIndex
                Return New CEcoIndex() With {.ColorPrintPage = Me.ColorPrintPage _
                                             , .DuplexPrint = Me.DuplexPrint _
                                             , .PageReduce = Me.PageReduce}
            End Function
            Public Function Equals(objInfo As CEcoIndex) As Boolean
                With objInfo
                    If Me.ColorPrintPage.Equals(.ColorPrintPage) = False Then Return False
                    If Me.DuplexPrint.Equals(.DuplexPrint) = False Then Return False
                    If Me.PageReduce.Equals(.PageReduce) = False Then Return False
                End With
                Return True
            End Function
        End Class
        ''' <summary>
        ''' Typed wrapper over CollectionBase holding per-paper-size sheet counters. Each member
        ''' forwards to the inner List, which raises ArgumentOutOfRangeException for an index
        ''' outside 0 to Count - 1.
        ''' </summary>
        <XmlType(Namespace:="DataObjectV613.Device.AdminInfo.Counter")> Public Class CPaperSheetInfoList
            Inherits CollectionBase
            Public Sub New()
            End Sub
            Default Public Property Item(index As Integer) As Parameter.CPaperSheetCounterInfo
                Get
                    Return CType(List(index), Parameter.CPaperSheetCounterInfo)
                End Get
                Set
                    List(index) = Value
                End Set
            End Property
            Public Function Add(value As Parameter.CPaperSheetCounterInfo) As Integer
                ' Returns the zero-based position where the entry was added; duplicate entries are
                ' accepted.
                Return (List.Add(value))
            End Function
            Public Function IndexOf(value As Parameter.CPaperSheetCounterInfo) As Integer
                Return (List.IndexOf(value))
            End Function
            Public Sub Insert(index As Integer, value As Parameter.CPaperSheetCounterInfo)
                List.Insert(index, value)
            End Sub
            Public Sub Remove(value As Parameter.CPaperSheetCounterInfo)
                ' CollectionBase removes the first matching entry and raises ArgumentException
                ' when the value is not in the list.
                List.Remove(value)
            End Sub
            Public Function Contains(value As Parameter.CPaperSheetCounterInfo) As Boolean
                Return (List.Contains(value))
            End Function
            ''' <summary>
            ''' Builds a new list in the same order, adding a Copy of each entry rather than the
            ''' entry itself.
            ''' </summary>
            Public Function Copy() As CPaperSheetInfoList
                Dim objInfo As New CPaperSheetInfoList()
                For i As Integer = 0 To Me.Count - 1
                    objInfo.Add(Me(i).Copy())
                Next
                Return objInfo
            End Function
            ''' <summary>
            ''' The comparison depends on order, so lists holding the same entries in a different
            ''' order compare unequal. A Nothing argument or a count mismatch returns False before
            ''' any entry is compared.
            ''' </summary>
            Public Function Equals(objInfo As CPaperSheetInfoList) As Boolean
                If objInfo Is Nothing Then Return False
                If objInfo.Count <> Me.Count Then Return False
                For i As Integer = 0 To Me.Count - 1
                    ' Calls Equals on the argument's entry with this list's entry, so the rule for
                    ' each pair is whatever the entry type's Equals defines.
                    If objInfo(i).Equals(Me(i)) = False Then Return False
                Next
                Return True
            End Function
            ''' <summary>
            ''' Member names double as lookup keys: GetByType compares each entry's Type with the
            ''' member's name, so renaming a member changes which entries it finds.
            ''' </summary>
            Public Enum EPaperSheetType
                PrintPageTotal
                A3
                A4
                B4
                B5
                Statement
                Letter
                Legal
                Ledger
                PaperSizeLong
                Other
            End Enum
            ''' <summary>
            ''' A subset of the sizes, used by GetByTypeA4; it has no PaperSizeLong member, so no
            ''' "Long" alias applies on that path.
            ''' </summary>
            Public Enum EPaperSheetTypeA4
                PrintPageTotal
                A4
                B5
                Statement
                Letter
                Legal
                Other
            End Enum
            ''' <summary>
            ''' Scans the list in order and returns the Count of the first entry whose Type equals
            ''' the enum member's name, matched exactly and case-sensitively. A result of -1 means
            ''' nothing matched, which keeps a missing size apart from a real zero count. For
            ''' example, with entries A4 = 120 and Other = 3, GetByType(A4) returns 120 and
            ''' GetByType(A3) returns -1.
            ''' </summary>
            Public Function GetByType(_Type As EPaperSheetType) As Long
                Dim sComp As String = _Type.ToString
                For ii As Integer = 0 To Me.Count - 1
                    If Me(ii).Type.Equals(sComp) = True Then
                        ' Convert.ToInt64 turns the entry's Count into the Long result; if the
                        ' value can't be converted, the exception from Convert reaches the caller.
                        Return Convert.ToInt64(Me(ii).Count)
                    ElseIf sComp = "PaperSizeLong" And Me(ii).Type.Equals("Long") = True Then
                        Return Convert.ToInt64(Me(ii).Count)
                    End If
                Next
                Return -1
            End Function
            ''' <summary>
            ''' Runs the same first-match scan as GetByType, keyed by EPaperSheetTypeA4 names and
            ''' without the "Long" alias; it returns -1 when no Type matches.
            ''' </summary>
            Public Function GetByTypeA4(_Type As EPaperSheetTypeA4) As Long
                Dim sComp As String = _Type.ToString
                For ii As Integer = 0 To Me.Count - 1
                    If Me(ii).Type.Equals(sComp) = True Then
                        Return Convert.ToInt64(Me(ii).Count)
                    End If
                Next
                Return -1
            End Function
        End Class
        ''' <summary>
        ''' Pairs a by-size counter list with a by-mode counter list. Both start empty rather than
        ''' Nothing, so Copy and Equals can call them without checks.
        ''' </summary>
        <XmlType(Namespace:="DataObjectV613.Device.AdminInfo.Counter")> Public Class CDetailCounterInfo
            Private myBySizeCounterInfoList As New Parameter.CBySizeCounterInfoList()
            Public Property BySizeCounterInfoList As Parameter.CBySizeCounterInfoList
                Get
                    Return myBySizeCounterInfoList
                End Get
                Set(value As Parameter.CBySizeCounterInfoList)
                    myBySizeCounterInfoList = value
                End Set
            End Property
            Private myModeCounterInfoList As New Parameter.CModeCounterInfoList()
            Public Property ModeCounterInfoList As Parameter.CModeCounterInfoList
                Get
                    Return myModeCounterInfoList
                End Get
                Set(value As Parameter.CModeCounterInfoList)
                    myModeCounterInfoList = value
                End Set
            End Property
            Public Function Copy() As CDetailCounterInfo
                Return New CDetailCounterInfo() With {.BySizeCounterInfoList = Me.BySizeCounterInfoList.Copy(), .ModeCounterInfoList = Me.ModeCounterInfoList.Copy()}
            End Function
            Public Function Equals(objInfo As CDetailCounterInfo) As Boolean
                With objInfo
                    ' Delegates to the list types' Equals; objInfo must not be Nothing, because
                    ' the With block dereferences it.
                    If Me.BySizeCounterInfoList.Equals(.BySizeCounterInfoList) = False Then Return False
                    If Me.ModeCounterInfoList.Equals(.ModeCounterInfoList) = False Then Return False
                End With
                Return True
            End Function
        End Class
        ''' <summary>
        ''' Same CollectionBase wrapper pattern as CPaperSheetInfoList, holding copy counters; Copy
        ''' and Equals keep entry order.
        ''' </summary>
        <XmlType(Namespace:="DataObjectV613.Device.AdminInfo.Counter")> Public Class CCopyCounterInfoList
            Inherits CollectionBase
            Public Sub New()
            End Sub
            Default Public Property Item(index As Integer) As Parameter.CCopyCounterInfo
                Get
                    Return CType(List(index), Parameter.CCopyCounterInfo)
                End Get
                Set
                    List(index) = Value
                End Set
            End Property
            Public Function Add(value As Parameter.CCopyCounterInfo) As Integer
                Return (List.Add(value))
            End Function
            Public Function IndexOf(value As Parameter.CCopyCounterInfo) As Integer
                Return (List.IndexOf(value))
            End Function
            Public Sub Insert(index As Integer, value As Parameter.CCopyCounterInfo)
                List.Insert(index, value)
            End Sub
            Public Sub Remove(value As Parameter.CCopyCounterInfo)
                List.Remove(value)
            End Sub
            Public Function Contains(value As Parameter.CCopyCounterInfo) As Boolean
                Return (List.Contains(value))
            End Function
            Public Function Copy() As CCopyCounterInfoList
                Dim objInfo As New CCopyCounterInfoList()
                For i As Integer = 0 To Me.Count - 1
                    objInfo.Add(Me(i).Copy())
                Next
                Return objInfo
            End Function
            Public Function Equals(objInfo As CCopyCounterInfoList) As Boolean
                If objInfo Is Nothing Then Return False
                If objInfo.Count <> Me.Count Then Return False
                For i As Integer = 0 To Me.Count - 1
                    If objInfo(i).Equals(Me(i)) = False Then Return False
                Next
                Return True
            End Function
            ''' <summary>
            ''' GetByType matches these names against each entry's Type, so they must stay spelled
            ''' the way the data spells them.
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
            ''' Returns the first matching entry's Count as a Long, or -1 when no entry's Type
            ''' equals the member name. Unlike CPaperSheetInfoList.GetByType, it has no alias
            ''' handling.
            ''' </summary>
            Public Function GetByType(_Type As ETotalCopyCounterType) As Long
                Dim sComp As String = _Type.ToString
                For ii As Integer = 0 To Me.Count - 1
                    If Me(ii).Type.Equals(sComp) = True Then
                        Return Convert.ToInt64(Me(ii).Count)
                    End If
                Next
                Return -1
            End Function
        End Class
    End Namespace
    ''' <summary>
    ''' Typed list of external certificate entries; access by index goes through the inner List, and
    ''' out-of-range indexes raise the usual CollectionBase exception.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV613.Device.AdminInfo")> Public Class CExternalCertificateInfoList
        Inherits CollectionBase
        Public Sub New()
        End Sub
        Default Public Property Item(index As Integer) As ExternalCertificateInfo.CExternalCertificateInfo
            Get
                Return CType(List(index), ExternalCertificateInfo.CExternalCertificateInfo)
            End Get
            Set
                List(index) = Value
            End Set
        End Property
        Public Function Add(value As ExternalCertificateInfo.CExternalCertificateInfo) As Integer
            Return (List.Add(value))
        End Function
        Public Function IndexOf(value As ExternalCertificateInfo.CExternalCertificateInfo) As Integer
            Return (List.IndexOf(value))
        End Function
        Public Sub Insert(index As Integer, value As ExternalCertificateInfo.CExternalCertificateInfo)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(value As ExternalCertificateInfo.CExternalCertificateInfo)
            List.Remove(value)
        End Sub
        Public Function Contains(value As ExternalCertificateInfo.CExternalCertificateInfo) As Boolean
            Return (List.Contains(value))
        End Function
        Public Function Copy() As CExternalCertificateInfoList
            Dim objInfo As New CExternalCertificateInfoList()
            For i As Integer = 0 To Me.Count - 1
                objInfo.Add(Me(i).Copy())
            Next
            Return objInfo
        End Function
        ''' <summary>
        ''' Returns False for Nothing or for a different count; otherwise it compares entries
        ''' pairwise by index, so the order of entries matters.
        ''' </summary>
        Public Function Equals(objInfo As CExternalCertificateInfoList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                If objInfo(i).Equals(Me(i)) = False Then Return False
            Next
            Return True
        End Function
    End Class
    ''' <summary>
    ''' Holds three sheet-counter lists split by color mode, each created empty with the instance.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV613.Device.AdminInfo")> Public Class CPaperSheetInfo
        Private myFullColorCounterList As New Counter.CPaperSheetInfoList()
        Public Property FullColorCounterInfoList As Counter.CPaperSheetInfoList
            Get
                Return myFullColorCounterList
            End Get
            Set(value As Counter.CPaperSheetInfoList)
                myFullColorCounterList = value
            End Set
        End Property
        Private myBlackCounterList As New Counter.CPaperSheetInfoList()
        Public Property BlackCounterInfoList As Counter.CPaperSheetInfoList
            Get
                Return myBlackCounterList
            End Get
            Set(value As Counter.CPaperSheetInfoList)
                myBlackCounterList = value
            End Set
        End Property
        Private myDoubleColorCounterList As New Counter.CPaperSheetInfoList()
        Public Property DoubleColorCounterInfoList As Counter.CPaperSheetInfoList
            Get
                Return myDoubleColorCounterList
            End Get
            Set(value As Counter.CPaperSheetInfoList)
                myDoubleColorCounterList = value
            End Set
        End Property
        ''' <summary>
        ''' Copies each list through CPaperSheetInfoList.Copy, so both the lists and their entries
        ''' are new objects.
        ''' </summary>
        Public Function Copy() As CPaperSheetInfo
            Return New CPaperSheetInfo() With {.FullColorCounterInfoList = Me.FullColorCounterInfoList.Copy() _
                                             , .BlackCounterInfoList = Me.BlackCounterInfoList.Copy() _
                                             , .DoubleColorCounterInfoList = Me.DoubleColorCounterInfoList.Copy()}
        End Function
        ''' <summary>
        ''' Compares the full-color, black and double-color lists in that order; any difference in
        ''' count, order or entry makes the result False.
        ''' </summary>
        Public Function Equals(objInfo As CPaperSheetInfo) As Boolean
            With objInfo
                If Me.FullColorCounterInfoList.Equals(.FullColorCounterInfoList) = False Then Return False
                If Me.BlackCounterInfoList.Equals(.BlackCounterInfoList) = False Then Return False
                If Me.DoubleColorCounterInfoList.Equals(.DoubleColorCounterInfoList) = False Then Return False
            End With
            Return True
        End Function
    End Class
    ''' <summary>
    ''' XmlType here sets only a type name, so unlike the classes above it carries no XML namespace
    ''' of its own.
    ''' </summary>
    <XmlType(TypeName:="EnableFunctionInfo")> Public Class CEnableFunctionInfo
        Private myDeviceSerialNumber As String = ""
        Public Property DeviceSerialNumber As String
            Get
                Return myDeviceSerialNumber
            End Get
            Set(value As String)
                myDeviceSerialNumber = value
            End Set
        End Property
        Private myFunctionStatusList As New EnableFunctionInfo.CFunctionStatusList
        ''' <summary>
        ''' Serializes the list as an unqualified array whose items are elements named
        ''' FunctionStatus of type CFunctionStatus; changing these attributes changes the XML shape
        ''' that readers expect.
        ''' </summary>
        <XmlArray(Form:=XmlSchemaForm.Unqualified), XmlArrayItem(ElementName:="FunctionStatus", Type:=GetType(EnableFunctionInfo.CFunctionStatus), Form:=XmlSchemaForm.Unqualified)> _
        Public Property FunctionStatusList As EnableFunctionInfo.CFunctionStatusList
            Get
                Return myFunctionStatusList
            End Get
            Set(value As EnableFunctionInfo.CFunctionStatusList)
                myFunctionStatusList = value
            End Set
        End Property
        Public Sub New()
        End Sub
        ''' <summary>
        ''' Copies the serial number string directly and the status list through its own Copy, so
        ''' the new instance does not share the list.
        ''' </summary>
        Public Function Copy() As CEnableFunctionInfo
            Return New CEnableFunctionInfo() With {.DeviceSerialNumber = Me.DeviceSerialNumber _
                                             , .FunctionStatusList = Me.FunctionStatusList.Copy()}
        End Function
        ''' <summary>
        ''' Overloads adds this typed comparison alongside the inherited Object.Equals; a call whose
        ''' argument is typed as Object still reaches the inherited version.
        ''' </summary>
        Public Overloads Function Equals(objInfo As CEnableFunctionInfo) As Boolean
            With objInfo
                If Me.DeviceSerialNumber.Equals(.DeviceSerialNumber) = False Then Return False
                If Me.FunctionStatusList.Equals(.FunctionStatusList) = False Then Return False
            End With
            Return True
        End Function
    End Class
    ''' <summary>
    ''' Variant of CEnableFunctionInfo that holds the function state as a single CFunctionBitStatus
    ''' object instead of a list of statuses.
    ''' </summary>
    <XmlType(TypeName:="EnableFunctionInfo2")> Public Class CEnableFunctionInfo2
        Private myDeviceSerialNumber As String = ""
        Public Property DeviceSerialNumber As String
            Get
                Return myDeviceSerialNumber
            End Get
            Set(value As String)
                myDeviceSerialNumber = value
            End Set
        End Property
        Private myFunctionBitStatus As New EnableFunctionInfo.CFunctionBitStatus
        Public Property FunctionBitStatus As EnableFunctionInfo.CFunctionBitStatus
            Get
                Return myFunctionBitStatus
            End Get
            Set(value As EnableFunctionInfo.CFunctionBitStatus)
                myFunctionBitStatus = value
            End Set
        End Property
        Public Sub New()
        End Sub
        ''' <summary>
        ''' FunctionBitStatus goes through its own Copy, so the copy and the source can be changed
        ''' independently.
        ''' </summary>
        Public Function Copy() As CEnableFunctionInfo2
            Return New CEnableFunctionInfo2() With {.DeviceSerialNumber = Me.DeviceSerialNumber _
                                             , .FunctionBitStatus = Me.FunctionBitStatus.Copy()}
        End Function
        Public Overloads Function Equals(objInfo As CEnableFunctionInfo2) As Boolean
            With objInfo
                If Me.DeviceSerialNumber.Equals(.DeviceSerialNumber) = False Then Return False
                If Me.FunctionBitStatus.Equals(.FunctionBitStatus) = False Then Return False
            End With
            Return True
        End Function
    End Class
    ''' <summary>
    ''' Holds 802.1X connection and authentication states as free strings; the constants below list
    ''' the expected values, but the setters accept any text.
    ''' </summary>
    <XmlType(TypeName:="Ieee8021xStatus")> Public Class CIeee8021xStatus
        Private myConnectStatus As String = ""
        Public Property ConnectStatus As String
            Get
                Return myConnectStatus
            End Get
            Set(value As String)
                myConnectStatus = value
            End Set
        End Property
        Private myAuthenticateStatus As String = ""
        Public Property AuthenticateStatus As String
            Get
                Return myAuthenticateStatus
            End Get
            Set(value As String)
                myAuthenticateStatus = value
            End Set
        End Property
        ''' <summary>
        ''' Expected ConnectStatus values. Compare against these constants rather than hand-typed
        ''' literals, because Equals matches case-sensitively.
        ''' </summary>
        Public Const ConnectStatus_Connected As String = "Connected"
        Public Const ConnectStatus_Adhoc As String = "Adhoc"
        Public Const ConnectStatus_Adhoc80211 As String = "Adhoc80211"
        Public Const ConnectStatus_NotConnected As String = "NotConnected"
        Public Const ConnectStatus_DisConnected As String = "DisConnected"
        Public Const ConnectStatus_Error As String = "Error"

        ''' <summary>
        ''' Expected AuthenticateStatus values, spelled exactly as shown. AuthenticateStatus_Error
        ''' has the same text "Error" as ConnectStatus_Error, so only the property it sits in tells
        ''' which status is meant.
        ''' </summary>
        Public Const AuthenticateStatus_Authenticated As String = "Authenticated"
        Public Const AuthenticateStatus_Authenticateing As String = "Authenticateing"
        Public Const AuthenticateStatus_Waiting As String = "Waiting"
        Public Const AuthenticateStatus_Disabled As String = "Disabled"
        Public Const AuthenticateStatus_Error As String = "Error"

        Public Sub New()
        End Sub
        Public Function Copy() As CIeee8021xStatus
            Return New CIeee8021xStatus() With {.ConnectStatus = Me.ConnectStatus _
                                             , .AuthenticateStatus = Me.AuthenticateStatus}
        End Function
        ''' <summary>
        ''' Both status strings must match exactly for True; objInfo must not be Nothing, because
        ''' the With block dereferences it.
        ''' </summary>
        Public Overloads Function Equals(objInfo As CIeee8021xStatus) As Boolean
            With objInfo
                If Me.ConnectStatus.Equals(.ConnectStatus) = False Then Return False
                If Me.AuthenticateStatus.Equals(.AuthenticateStatus) = False Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
