' Defines XML-serializable counter and consumable records for a device. Four
' CollectionBase-derived lists hold copy, scan/fax, print and total counter entries. Each list
' adds typed access, a deep Copy, an ordered element-wise Equals and a GetByType lookup. GetByType
' turns an enum member's name into text, matches it against each entry's Type, and returns that
' entry's Count as a Long, or -1 when nothing matches. CDetailCounterInfo and CEcoIndex group
' further counter data, and CConsumable nests a current level, a start date and an end forecast.
' Constructors and field initializers create every child object up front, so Copy and Equals can
' call through them without null checks.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter

#Region "Copy Counter Information Class"
  ''' <summary>
  ''' XmlSerializer places this type in the namespace given here, as it does for the other classes
  ''' in this namespace.
  ''' </summary>
  <XmlType(Namespace:="DataObjectV50.Device.AdminInfo.Counter")> _
  Public Class CCopyCounterInfoList
    Inherits System.Collections.CollectionBase

#Region "Constant"
#End Region

#Region "Enumeration"
    ''' <summary>
    ''' GetByType matches each member's name as text against entry Type strings, so renaming or
    ''' respelling a member changes which entry it finds; the numeric values play no part in the
    ''' lookup.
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

#End Region

#Region "Property"

    ''' <summary>
    ''' An index outside 0 to Count - 1 raises ArgumentOutOfRangeException from the inner List.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As Parameter.CCopyCounterInfo
      Get
        Return CType(Me.List(index), Parameter.CCopyCounterInfo)
      End Get
      Set(ByVal value As Parameter.CCopyCounterInfo)
        Me.List(index) = value
      End Set
    End Property

#End Region

#Region "Constructor and Destructor"
#End Region

#Region "Method"

    Public Function Add(ByVal value As Parameter.CCopyCounterInfo) As Integer
      ' Returns the new item's zero-based index, which equals the Count before the call.
      Return Me.List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As Parameter.CCopyCounterInfo) As Integer
      ' IndexOf, Remove and Contains go through the element's Equals(Object), not the typed Equals
      ' used by this list's Equals.
      Return Me.List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CCopyCounterInfo)
      Me.List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As Parameter.CCopyCounterInfo)
      ' CollectionBase raises ArgumentException if the value is not present.
      Me.List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As Parameter.CCopyCounterInfo) As Boolean
      Return Me.List.Contains(value)
    End Function

    ''' <summary>
    ''' Create a deep copy of this object.
    ''' </summary>
    Public Function Copy() As CCopyCounterInfoList
      Dim objInfo As New CCopyCounterInfoList()
      Dim lngIndex As Integer
      For lngIndex = 0 To Count - 1
        ' Each element is cloned with its own Copy, so the result shares no element objects with
        ' this list and keeps their order.
        Call objInfo.Add(Item(lngIndex).Copy())
      Next
      Return (objInfo)
    End Function

    ''' <summary>
    ''' Determine whether objInfo equals this object
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CCopyCounterInfoList) As Boolean
      ' A Nothing argument or a differing count returns False without comparing any element.
      If objInfo Is Nothing Then Return (False)
      If Not (objInfo.Count = Me.Count) Then Return (False)
      Dim lngIndex As Integer
      For lngIndex = 0 To Count - 1
        ' The comparison is order-sensitive: lists with the same entries in swapped positions are
        ' unequal.
        If Not (objInfo.Item(lngIndex).Equals(Item(lngIndex))) Then Return (False)
      Next
      Return (True)
    End Function

    ''' <summary>
    ''' Get Count information of Copy Counter
    ''' </summary>
    ''' <param name="_Type">Total copy counter type</param>
    ''' <returns>Total count of copy</returns>
    ''' <remarks>If _Type isn't defined, return -1.</remarks>
    Public Function GetByType(ByVal _Type As ETotalCopyCounterType) As Long
      ' ToString gives the member name, so ETotalCopyCounterType.FullColorLarge becomes
      ' "FullColorLarge". An integer cast to the enum that names no member becomes its digits and
      ' matches only an entry whose Type is that digit text.
      Dim strType As String = _Type.ToString
      ' The scan runs from index 0 and returns on the first match, so with duplicate Type values
      ' the earliest entry wins; an empty list or no match falls through to -1.
      Dim lngIndex As Integer

      'Return right parameter
      For lngIndex = 0 To (Me.Count - 1)
        ' String.Equals here is ordinal and case-sensitive, so "bwtotal" does not match BwTotal.
        ' Each entry's Type must be non-Nothing for the scan to reach later entries, and Count
        ' must be convertible by Convert.ToInt64 or the call throws. A stored Count of -1 would be
        ' returned as is and cannot be told apart from the no-match result.
        If (Me.Item(lngIndex).Type.Equals(strType)) Then
          'Type is matched. Return correspond count.
          Return Convert.ToInt64(Me.Item(lngIndex).Count)
        End If
      Next lngIndex

      'No defined type.
      Return -1
    End Function

#End Region

  End Class
#End Region

#Region "Scan/Fax Counter Information Class"
  ''' <summary>
  ''' Same XML namespace as the other counter types, so scan/fax entries serialize alongside them.
  ''' </summary>
  <XmlType(Namespace:="DataObjectV50.Device.AdminInfo.Counter")> _
  Public Class CScanFaxCounterInfoList
    Inherits System.Collections.CollectionBase

#Region "Constant"
#End Region

#Region "Enumeration"
    ''' <summary>
    ''' These names are matched as text against entry Type values in GetByType, so each member must
    ''' spell exactly the Type string a matching entry carries.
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

#End Region

#Region "Property"

    ''' <summary>
    ''' Casts on read; an index outside 0 to Count - 1 raises ArgumentOutOfRangeException.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As Parameter.CScanFaxCounterInfo
      Get
        Return CType(Me.List(index), Parameter.CScanFaxCounterInfo)
      End Get
      Set(ByVal value As Parameter.CScanFaxCounterInfo)
        Me.List(index) = value
      End Set
    End Property

#End Region

#Region "Constructor and Destructor"
#End Region

#Region "Method"

    Public Function Add(ByVal value As Parameter.CScanFaxCounterInfo) As Integer
      ' Returns the zero-based index of the appended entry.
      Return Me.List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As Parameter.CScanFaxCounterInfo) As Integer
      Return Me.List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CScanFaxCounterInfo)
      Me.List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As Parameter.CScanFaxCounterInfo)
      ' CollectionBase raises ArgumentException when the entry is absent.
      Me.List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As Parameter.CScanFaxCounterInfo) As Boolean
      Return Me.List.Contains(value)
    End Function

    ''' <summary>
    ''' Create a deep copy of this object.
    ''' </summary>
    Public Function Copy() As CScanFaxCounterInfoList
      Dim objInfo As New CScanFaxCounterInfoList()
      Dim lngIndex As Integer
      For lngIndex = 0 To Count - 1
        ' Builds the new list from element copies in the same order, so edits to the copy leave
        ' this list unchanged.
        Call objInfo.Add(Item(lngIndex).Copy())
      Next
      Return (objInfo)
    End Function

    ''' <summary>
    ''' Determine whether objInfo equals this object
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CScanFaxCounterInfoList) As Boolean
      ' Returns False before the loop for a Nothing argument or a different count.
      If objInfo Is Nothing Then Return (False)
      If Not (objInfo.Count = Me.Count) Then Return (False)
      Dim lngIndex As Integer
      For lngIndex = 0 To Count - 1
        ' Equality needs matching entries at every index, so the order of entries matters.
        If Not (objInfo.Item(lngIndex).Equals(Item(lngIndex))) Then Return (False)
      Next
      Return (True)
    End Function

    ''' <summary>
    ''' Get Count information of Scan/Fax Counter
    ''' </summary>
    ''' <param name="_Type">Total scan/fax counter type</param>
    ''' <returns>Total count of scan/fax operation</returns>
    ''' <remarks>If _Type isn't defined, return -1.</remarks>
    Public Function GetByType(ByVal _Type As ETotalScanFaxCounterType) As Long
      ' Turns the member into its name, e.g. FaxSend into "FaxSend", for the text match below.
      Dim strType As String = _Type.ToString
      Dim lngIndex As Integer

      'Return right parameter
      For lngIndex = 0 To (Me.Count - 1)
        ' The first entry whose Type equals the name exactly, case included, supplies the count.
        ' If none matches, the method returns -1, and an empty list always returns -1.
        If (Me.Item(lngIndex).Type.Equals(strType)) Then
          'Type is matched. Return correspond count.
          Return Convert.ToInt64(Me.Item(lngIndex).Count)
        End If
      Next lngIndex

      'No defined type.
      Return -1
    End Function

#End Region

  End Class
#End Region

#Region "Print Counter Information Class"
  ''' <summary>
  ''' XmlSerializer places print counter lists in the shared counter namespace.
  ''' </summary>
  <XmlType(Namespace:="DataObjectV50.Device.AdminInfo.Counter")> _
  Public Class CPrintCounterInfoList
    Inherits System.Collections.CollectionBase

#Region "Constant"
#End Region

#Region "Enumeration"
    ''' <summary>
    ''' This enum has no MonoColor members, unlike the copy counter enum, so GetByType here cannot
    ''' ask for a mono-colour total.
    ''' </summary>
    Public Enum ETotalPrintCounterType
      BwTotal
      FullColorTotal
      BiColorTotal
      BwLarge
      FullColorLarge
      BiColorLarge
    End Enum

#End Region

#Region "Property"

    ''' <summary>
    ''' Out-of-range indexes raise ArgumentOutOfRangeException from the inner List.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As Parameter.CPrintCounterInfo
      Get
        Return CType(Me.List(index), Parameter.CPrintCounterInfo)
      End Get
      Set(ByVal value As Parameter.CPrintCounterInfo)
        Me.List(index) = value
      End Set
    End Property

#End Region

#Region "Constructor and Destructor"
#End Region

#Region "Method"

    Public Function Add(ByVal value As Parameter.CPrintCounterInfo) As Integer
      ' The return value is the appended entry's zero-based index.
      Return Me.List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As Parameter.CPrintCounterInfo) As Integer
      Return Me.List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CPrintCounterInfo)
      Me.List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As Parameter.CPrintCounterInfo)
      ' Removing an entry that is not in the list raises ArgumentException from CollectionBase.
      Me.List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As Parameter.CPrintCounterInfo) As Boolean
      Return Me.List.Contains(value)
    End Function

    ''' <summary>
    ''' Create a deep copy of this object.
    ''' </summary>
    Public Function Copy() As CPrintCounterInfoList
      Dim objInfo As New CPrintCounterInfoList()
      Dim lngIndex As Integer
      For lngIndex = 0 To Count - 1
        ' Every entry is copied through its own Copy, keeping the order.
        Call objInfo.Add(Item(lngIndex).Copy())
      Next
      Return (objInfo)
    End Function

    ''' <summary>
    ''' Determine whether objInfo equals this object
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CPrintCounterInfoList) As Boolean
      ' A Nothing argument or a count mismatch means unequal, with no element compared.
      If objInfo Is Nothing Then Return (False)
      If Not (objInfo.Count = Me.Count) Then Return (False)
      Dim lngIndex As Integer
      For lngIndex = 0 To Count - 1
        ' Compares entries pairwise by index, so a reordered list is unequal.
        If Not (objInfo.Item(lngIndex).Equals(Item(lngIndex))) Then Return (False)
      Next
      Return (True)
    End Function

    ''' <summary>
    ''' Get Count information of Print Counter
    ''' </summary>
    ''' <param name="_Type">Total print counter type</param>
    ''' <returns>Total count of print</returns>
    ''' <remarks>If _Type isn't defined, return -1.</remarks>
    Public Function GetByType(ByVal _Type As ETotalPrintCounterType) As Long
      ' The member name from ToString, such as "BiColorLarge", is the text searched for.
      Dim strType As String = _Type.ToString
      Dim lngIndex As Integer

      'Return right parameter
      For lngIndex = 0 To (Me.Count - 1)
        ' An exact, case-sensitive match on Type picks the first such entry; its Count is
        ' converted with Convert.ToInt64. With no match the result is -1.
        If (Me.Item(lngIndex).Type.Equals(strType)) Then
          'Type is matched. Return correspond count.
          Return Convert.ToInt64(Me.Item(lngIndex).Count)
        End If
      Next lngIndex

      'No defined type.
      Return -1
    End Function

#End Region

  End Class
#End Region

#Region "Detail Counter Information Class"
  ''' <summary>
  ''' Holds the two detail counter lists, by size and by mode, under the counter namespace.
  ''' </summary>
  <XmlType(Namespace:="DataObjectV50.Device.AdminInfo.Counter")> _
  Public Class CDetailCounterInfo
#Region "Constant"
#End Region

#Region "Variable"
    ''' <summary>
    ''' The constructor fills both fields, so they are never Nothing unless a caller assigns Nothing
    ''' through the properties.
    ''' </summary>
    Private myBySizeCounterInfoList As Parameter.CBySizeCounterInfoList
    Private myModeCounterInfoList As Parameter.CModeCounterInfoList
#End Region

#Region "Property"
    Public Property BySizeCounterInfoList() As Parameter.CBySizeCounterInfoList
      Get
        Return Me.myBySizeCounterInfoList
      End Get
      Set(ByVal Value As Parameter.CBySizeCounterInfoList)
        Me.myBySizeCounterInfoList = Value
      End Set
    End Property
    Public Property ModeCounterInfoList() As Parameter.CModeCounterInfoList
      Get
        Return Me.myModeCounterInfoList
      End Get
      Set(ByVal Value As Parameter.CModeCounterInfoList)
        Me.myModeCounterInfoList = Value
      End Set
    End Property
#End Region

#Region "Constructor and Destructor"
    ''' <summary>
    ''' Creating both lists here lets Copy and Equals call into them at once on a fresh or
    ''' deserialized instance.
    ''' </summary>
    Public Sub New()
      Me.myBySizeCounterInfoList = New Parameter.CBySizeCounterInfoList
      Me.myModeCounterInfoList = New Parameter.CModeCounterInfoList
    End Sub
#End Region

#Region "Method"
    ''' <summary>
    ''' Create a deep copy of this object.
    ''' </summary>
    Public Function Copy() As CDetailCounterInfo
      Dim objInfo As New CDetailCounterInfo()
      With objInfo
        ' Each list is cloned through its own Copy, so the copy does not share either list object.
        .BySizeCounterInfoList = Me.BySizeCounterInfoList.Copy
        .ModeCounterInfoList = Me.ModeCounterInfoList.Copy
      End With
      Return (objInfo)
    End Function

    ''' <summary>
    ''' Determine whether objInfo equals this object
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDetailCounterInfo) As Boolean
      With objInfo
        ' Compares the by-size list first and skips the mode list on a mismatch; objInfo must be
        ' non-Nothing.
        If Me.BySizeCounterInfoList.Equals(.BySizeCounterInfoList) = False Then Return (False)
        If Me.ModeCounterInfoList.Equals(.ModeCounterInfoList) = False Then Return (False)
      End With
      Return (True)
    End Function

#End Region
  End Class
#End Region

#Region "Eco Index"
  <XmlType(Namespace:="DataObjectV50.Device.AdminInfo.Counter")> _
  Public Class CEcoIndex
#Region "Constant"
#End Region

#Region "Variable"
    ''' <summary>
    ''' The three values default to the text "0" rather than empty strings, so a new instance reads
    ''' as zero.
    ''' </summary>
    Dim myColorPrintPage As String = "0"
    Dim myDuplexPrint As String = "0"
    Dim myPageReduce As String = "0"
#End Region

#Region "Property"

    Public Property ColorPrintPage() As String
      Get
        Return Me.myColorPrintPage
      End Get
      Set(ByVal value As String)
        Me.myColorPrintPage = value
      End Set
    End Property

    Public Property DuplexPrint() As String
      Get
        Return Me.myDuplexPrint
      End Get
      Set(ByVal value As String)
        Me.myDuplexPrint = value
      End Set
    End Property

    Public Property PageReduce() As String
      Get
        Return Me.myPageReduce
      End Get
      Set(ByVal value As String)
        Me.myPageReduce = value
      End Set
    End Property

#End Region

#Region "Constructor and Destructor"
#End Region

#Region "Method"
    ''' <summary>
    ''' Create a deep copy of this object.
    ''' </summary>
    Public Function Copy() As CEcoIndex
      ' All three values are strings, so copying them field by field gives a fully independent
      ' object.
      Dim objInfo As New CEcoIndex()
      With objInfo
        .ColorPrintPage = Me.ColorPrintPage
        .DuplexPrint = Me.DuplexPrint
        .PageReduce = Me.PageReduce
      End With
      Return (objInfo)
    End Function

    ''' <summary>
    ''' Determine whether objInfo equals this object
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CEcoIndex) As Boolean
      With objInfo
        ' Plain ordinal string comparison: "0" and "00" are unequal even though both read as zero.
        If Me.ColorPrintPage.Equals(.ColorPrintPage) = False Then Return (False)
        If Me.DuplexPrint.Equals(.DuplexPrint) = False Then Return (False)
        If Me.PageReduce.Equals(.PageReduce) = False Then Return (False)
      End With
      Return (True)
    End Function
#End Region
  End Class

#End Region
#Region "Total Counter Information Class"
  ''' <summary>
  ''' Total counter entries share the counter XML namespace with the other lists.
  ''' </summary>
  <XmlType(Namespace:="DataObjectV50.Device.AdminInfo.Counter")> _
  Public Class CTotalCounterInfoList
    Inherits System.Collections.CollectionBase

#Region "Constant"
#End Region

#Region "Enumeration"
    ''' <summary>
    ''' Member names are the Type strings GetByType searches for, e.g. PrintPageTotal looks for an
    ''' entry typed "PrintPageTotal".
    ''' </summary>
    Public Enum ETotalCounterType2
      Total
      DuplexTotal
      Document
      Paper
      TotalLarge
      PrintPageTotal
    End Enum

#End Region

#Region "Property"

    ''' <summary>
    ''' The getter casts the stored object; an index outside 0 to Count - 1 raises
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As Parameter.CTotalCounterInfo
      Get
        Return CType(Me.List(index), Parameter.CTotalCounterInfo)
      End Get
      Set(ByVal value As Parameter.CTotalCounterInfo)
        Me.List(index) = value
      End Set
    End Property

#End Region

#Region "Constructor and Destructor"
#End Region

#Region "Method"

    Public Function Add(ByVal value As Parameter.CTotalCounterInfo) As Integer
      ' Returns the zero-based index at which the entry was appended.
      Return Me.List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As Parameter.CTotalCounterInfo) As Integer
      Return Me.List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CTotalCounterInfo)
      Me.List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As Parameter.CTotalCounterInfo)
      ' Raises ArgumentException from CollectionBase if the entry is not found.
      Me.List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As Parameter.CTotalCounterInfo) As Boolean
      Return Me.List.Contains(value)
    End Function

    ''' <summary>
    ''' Create a deep copy of this object.
    ''' </summary>
    Public Function Copy() As CTotalCounterInfoList
      Dim objInfo As New CTotalCounterInfoList()
      Dim lngIndex As Integer
      For lngIndex = 0 To Count - 1
        ' Copies every entry, in order, through its own Copy.
        Call objInfo.Add(Item(lngIndex).Copy())
      Next
      Return (objInfo)
    End Function

    ''' <summary>
    ''' Determine whether objInfo equals this object
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CTotalCounterInfoList) As Boolean
      ' A Nothing argument or a different count returns False immediately.
      If objInfo Is Nothing Then Return (False)
      If Not (objInfo.Count = Me.Count) Then Return (False)
      Dim lngIndex As Integer
      For lngIndex = 0 To Count - 1
        ' Entries must match index by index, so order counts.
        If Not (objInfo.Item(lngIndex).Equals(Item(lngIndex))) Then Return (False)
      Next
      Return (True)
    End Function

    ''' <summary>
    ''' Get Count information of Total Counter
    ''' </summary>
    ''' <param name="_Type">Total counter type</param>
    ''' <returns>Total count of the given type</returns>
    ''' <remarks>If _Type isn't defined, return -1.</remarks>
    Public Function GetByType(ByVal _Type As ETotalCounterType2) As Long
      ' The enum member's name is the search key, e.g. DuplexTotal gives "DuplexTotal".
      Dim strType As String = _Type.ToString
      Dim lngIndex As Integer

      'Return right parameter
      For lngIndex = 0 To (Me.Count - 1)
        ' The first entry with an exactly equal Type wins and its Count is returned as a Long.
        ' With no match the result is -1, which is also what an empty list returns.
        If (Me.Item(lngIndex).Type.Equals(strType)) Then
          'Type is matched. Return correspond total.
          Return Convert.ToInt64(Me.Item(lngIndex).Count)
        End If
      Next lngIndex

      'No defined type.
      Return -1
    End Function

#End Region

  End Class
#End Region

End Namespace

Namespace AdminInfo.Comsumable

#Region "Consumable"
  ''' <summary>
  ''' XmlSerializer places consumable records in the namespace given here, spelled as it stands.
  ''' </summary>
  <XmlType(Namespace:="DataObjectV50.Device.AdminInfo.Comsumable")> _
  Public Class CConsumable

    Dim myName As String = ""
    ''' <summary>
    ''' The nested objects are created by field initializers, so a new CConsumable never starts with
    ''' Nothing in CurrentLevel, StartDate or EndForecast.
    ''' </summary>
    Dim myCurrentLevel As New CConsumableCurrentLevel
    Dim myStartDate As New CStartDate
    Dim myEndForecast As New CEndForecast
    Dim myType As String = ""
    Dim myColor As String = ""

    Public Property Name() As String
      Get
        Return Me.myName
      End Get
      Set(ByVal value As String)
        Me.myName = value
      End Set
    End Property

    Public Property CurrentLevel() As CConsumableCurrentLevel
      Get
        Return Me.myCurrentLevel
      End Get
      Set(ByVal value As CConsumableCurrentLevel)
        Me.myCurrentLevel = value
      End Set
    End Property

    Public Property StartDate() As CStartDate
      Get
        Return Me.myStartDate
      End Get
      Set(ByVal value As CStartDate)
        Me.myStartDate = value
      End Set
    End Property

    Public Property EndForecast() As CEndForecast
      Get
        Return Me.myEndForecast
      End Get
      Set(ByVal value As CEndForecast)
        Me.myEndForecast = value
      End Set
    End Property

    ''' <summary>
    ''' Brackets let the property use the keyword Type as its name.
    ''' </summary>
    Public Property [Type]() As String
      Get
        Return Me.myType
      End Get
      Set(ByVal value As String)
        Me.myType = value
      End Set
    End Property

    Public Property Color() As String
      Get
        Return Me.myColor
      End Get
      Set(ByVal value As String)
        Me.myColor = value
      End Set
    End Property

    ''' <summary>
    ''' Create a deep copy of this object.
    ''' </summary>
    Public Function Copy() As CConsumable
      Dim objInfo As New CConsumable()
      With objInfo
        .Name = Me.Name
        ' The nested objects are cloned through their own Copy methods, so the copy shares none of
        ' them with this instance.
        .CurrentLevel = Me.CurrentLevel.Copy
        .StartDate = Me.StartDate.Copy
        .EndForecast = Me.EndForecast.Copy
        .Type = Me.Type
        .Color = Me.Color
      End With
      Return (objInfo)
    End Function

    ''' <summary>
    ''' Determine whether objInfo equals this object
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CConsumable) As Boolean
      With objInfo
        ' Compares the fields in declaration order and stops at the first difference. objInfo and
        ' every field here must be non-Nothing.
        If Me.Name.Equals(.Name) = False Then Return (False)
        If Me.CurrentLevel.Equals(.CurrentLevel) = False Then Return (False)
        If Me.StartDate.Equals(.StartDate) = False Then Return (False)
        If Me.EndForecast.Equals(.EndForecast) = False Then Return (False)
        If Me.Type.Equals(.Type) = False Then Return (False)
        If Me.Color.Equals(.Color) = False Then Return (False)
      End With
      Return (True)
    End Function

  End Class
#End Region

#Region "CConsumableCurrentLevel Class"
  <XmlType(Namespace:="DataObjectV50.Device.AdminInfo.Comsumable")> _
  Public Class CConsumableCurrentLevel

    ''' <summary>
    ''' The level percentage and state are free text, both empty by default and never parsed.
    ''' </summary>
    Dim myLevelPer As String = ""
    Dim myLevelState As String = ""

    Public Property LevelPer() As String
      Get
        Return Me.myLevelPer
      End Get
      Set(ByVal value As String)
        Me.myLevelPer = value
      End Set
    End Property

    Public Property LevelState() As String
      Get
        Return Me.myLevelState
      End Get
      Set(ByVal value As String)
        Me.myLevelState = value
      End Set
    End Property

    ''' <summary>
    ''' Create a deep copy of this object.
    ''' </summary>
    Public Function Copy() As CConsumableCurrentLevel
      Dim objInfo As New CConsumableCurrentLevel()
      With objInfo
        .LevelPer = Me.LevelPer
        .LevelState = Me.LevelState
      End With
      Return (objInfo)
    End Function

    ''' <summary>
    ''' Determine whether objInfo equals this object
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CConsumableCurrentLevel) As Boolean
      With objInfo
        ' Ordinal string comparison, so "50" and "50.0" count as different levels.
        If Me.LevelPer.Equals(.LevelPer) = False Then Return (False)
        If Me.LevelState.Equals(.LevelState) = False Then Return (False)
      End With
      Return (True)
    End Function

  End Class
#End Region

#Region "CEndForecast Class"
  <XmlType(Namespace:="DataObjectV50.Device.AdminInfo.Comsumable")> _
  Public Class CEndForecast

    ''' <summary>
    ''' Year, month and day are separate strings, so nothing checks that they form a valid date.
    ''' </summary>
    Dim myYear As String = ""
    Dim myMonth As String = ""
    Dim myDay As String = ""

    Public Property Year() As String
      Get
        Return Me.myYear
      End Get
      Set(ByVal value As String)
        Me.myYear = value
      End Set
    End Property
    Public Property Month() As String
      Get
        Return Me.myMonth
      End Get
      Set(ByVal value As String)
        Me.myMonth = value
      End Set
    End Property
    Public Property Day() As String
      Get
        Return Me.myDay
      End Get
      Set(ByVal value As String)
        Me.myDay = value
      End Set
    End Property

    ''' <summary>
    ''' Create a deep copy of this object.
    ''' </summary>
    Public Function Copy() As CEndForecast
      Dim objInfo As New CEndForecast()
      With objInfo
        .Year = Me.Year
        .Month = Me.Month
        .Day = Me.Day
      End With
      Return (objInfo)
    End Function


    ''' <summary>
    ''' Determine whether objInfo equals this object
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CEndForecast) As Boolean
      With objInfo
        ' Compares text only: "3" and "03" as Month are unequal.
        If Me.Year.Equals(.Year) = False Then Return (False)
        If Me.Month.Equals(.Month) = False Then Return (False)
        If Me.Day.Equals(.Day) = False Then Return (False)
      End With
      Return (True)
    End Function

  End Class
#End Region

#Region "CStartDate Class"
  <XmlType(Namespace:="DataObjectV50.Device.AdminInfo.Comsumable")> _
  Public Class CStartDate

    ''' <summary>
    ''' Same layout as CEndForecast, with each part stored as unvalidated text that defaults to
    ''' empty.
    ''' </summary>
    Dim myYear As String = ""
    Dim myMonth As String = ""
    Dim myDay As String = ""

    Public Property Year() As String
      Get
        Return Me.myYear
      End Get
      Set(ByVal value As String)
        Me.myYear = value
      End Set
    End Property
    Public Property Month() As String
      Get
        Return Me.myMonth
      End Get
      Set(ByVal value As String)
        Me.myMonth = value
      End Set
    End Property
    Public Property Day() As String
      Get
        Return Me.myDay
      End Get
      Set(ByVal value As String)
        Me.myDay = value
      End Set
    End Property

    ''' <summary>
    ''' Create a deep copy of this object.
    ''' </summary>
    Public Function Copy() As CStartDate
      Dim objInfo As New CStartDate()
      With objInfo
        .Year = Me.Year
        .Month = Me.Month
        .Day = Me.Day
      End With
      Return (objInfo)
    End Function

    ''' <summary>
    ''' Determine whether objInfo equals this object
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CStartDate) As Boolean
      With objInfo
        ' Each part is compared as ordinal text, so leading zeros and spacing make dates unequal.
        If Me.Year.Equals(.Year) = False Then Return (False)
        If Me.Month.Equals(.Month) = False Then Return (False)
        If Me.Day.Equals(.Day) = False Then Return (False)
      End With
      Return (True)
    End Function

  End Class
#End Region


End Namespace
