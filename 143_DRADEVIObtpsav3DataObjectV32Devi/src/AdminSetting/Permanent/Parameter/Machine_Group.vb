' Holds timer-style settings as string-valued, XML-serializable objects: on/off timers for each
' weekday, a working-day flag for each calendar date, and a width/height pair. Each class has a
' Copy that returns a new instance and a typed Equals that compares field by field. Each
' collection builds its own Copy and Equals by calling those element methods in index order. Flags
' are stored as the text "True"/"False" and exposed as Boolean through an XmlIgnore IsEnable
' property, so only the text form reaches the XML. The working-day collection adds range and
' per-month queries that read the Year and Month text as numbers.
Imports System.Collections
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common

Namespace AdminSetting.Permanent.Parameter
''' <summary>
''' One weekday timer entry: Week names the day, OnTime and OffTime hold the two times, and Enable
''' holds the flag as text. XmlSerializer matches elements by this XmlType namespace, so changing it
''' stops existing XML from mapping onto this type.
''' </summary>
<System.Xml.Serialization.XmlType( _
   Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")> _
Public Class CWeeklyTimerSetting
    '---------------------------------------------------------------------------------
    ' Constructor
    '---------------------------------------------------------------------------------
    Public Sub New()
        ' XmlSerializer runs this constructor first and then overwrites only the elements present
        ' in the XML, so a missing Enable stays "False" and IsEnable can still convert it.
        myEnable = "False"
        myWeek = ""
        ' Copy and Equals call members of OnTime and OffTime directly, so both must be
        ' non-Nothing; the constructor guarantees this for every new instance.
        myOnTime = New CCommonTimeAccessValue
        myOffTime = New CCommonTimeAccessValue
    End Sub

    ''' <summary>
    ''' Strings are shared because they are immutable, while both time values are duplicated through
    ''' their own Copy, so editing the clone's times leaves this instance unchanged.
    ''' </summary>
    Public Function Copy() As CWeeklyTimerSetting
        Dim cln As New CWeeklyTimerSetting
        With cln
            .Enable = Me.Enable
            .Week = Me.Week
            .OnTime = Me.OnTime.Copy
            .OffTime = Me.OffTime.Copy
        End With
        Return cln
    End Function
    ''' <summary>
    ''' This is a typed overload, not an override of Object.Equals, so the collection's Contains,
    ''' IndexOf and Remove still match by reference. String.Equals is ordinal and case-sensitive, so
    ''' "True" and "true" differ. It returns at the first differing field, and the argument must not
    ''' be Nothing.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CWeeklyTimerSetting) As Boolean
        With objInfo
            If Me.Enable.Equals(objInfo.Enable) = False Then Return False
            If Me.Week.Equals(objInfo.Week) = False Then Return False
            If Me.OnTime.Equals(objInfo.OnTime) = False Then Return False
            If Me.OffTime.Equals(objInfo.OffTime) = False Then Return False
        End With
        Return True
    End Function

    '---------------------------------------------------------------------------------
    ' Command, Parameter
    '---------------------------------------------------------------------------------
    Private myEnable As String
    Private myWeek As String
    Private myOnTime As CCommonTimeAccessValue
    Private myOffTime As CCommonTimeAccessValue

    ''' <summary>
    ''' Three-letter day codes. GetItemByWeek compares Week as exact text, so a lookup with one of
    ''' these finds only entries whose Week has the same spelling.
    ''' </summary>
    Public Const Week_Monday As String = "Mon"
    Public Const Week_Tuesday As String = "Tue"
    Public Const Week_Wednesday As String = "Wed"
    Public Const Week_Thursday As String = "Thu"
    Public Const Week_Friday As String = "Fri"
    Public Const Week_Saturday As String = "Sat"
    Public Const Week_Sunday As String = "Sun"

    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property
    Public Property Week() As String
        Get
            Return myWeek
        End Get
        Set(ByVal Value As String)
            myWeek = Value
        End Set
    End Property
    Public Property OnTime() As CCommonTimeAccessValue
        Get
            Return myOnTime
        End Get
        Set(ByVal Value As CCommonTimeAccessValue)
            myOnTime = Value
        End Set
    End Property
    Public Property OffTime() As CCommonTimeAccessValue
        Get
            Return myOffTime
        End Get
        Set(ByVal Value As CCommonTimeAccessValue)
            myOffTime = Value
        End Set
    End Property
    ''' <summary>
    ''' XmlIgnore keeps this Boolean view out of the XML, so the flag is serialized once, as the
    ''' Enable text.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' "True" or "False" in any letter case converts directly; text that VB cannot read as
            ' a Boolean throws InvalidCastException.
            Return CType(myEnable, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            ' The implicit Boolean-to-String conversion stores "True" or "False", the same text
            ' the constructor default uses.
            myEnable = Value
        End Set
    End Property
End Class
''' <summary>
''' CWeeklyTimerSettingのコレクション
''' </summary>
<System.Xml.Serialization.XmlType( _
   Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")> _
Public Class CWeeklyTimerSettingCollection
    Inherits CollectionBase

    ''' <summary>
    ''' Items are cast back from the untyped inner list; an index outside 0..Count-1 throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CWeeklyTimerSetting
        Get
            Return CType(List(index), CWeeklyTimerSetting)
        End Get
        Set(ByVal Value As CWeeklyTimerSetting)
            List(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As CWeeklyTimerSetting) As Integer
        Return (List.Add(value))
    End Function

    Public Function IndexOf(ByVal value As CWeeklyTimerSetting) As Integer
        Return (List.IndexOf(value))
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CWeeklyTimerSetting)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CWeeklyTimerSetting)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CWeeklyTimerSetting) As Boolean
        Return (List.Contains(value))
    End Function

    ''' <summary>
    ''' Deep copy: each element is cloned with CWeeklyTimerSetting.Copy in index order, so the new
    ''' collection shares no entries with this one.
    ''' </summary>
    Public Function Copy() As CWeeklyTimerSettingCollection
        Dim Cln As New CWeeklyTimerSettingCollection
        For i As Integer = 0 To Me.Count - 1
            Cln.Add(Me.Item(i).Copy)
        Next
        Return Cln
    End Function


    ''' <summary>
    ''' Comparison is order-sensitive, so the same entries in a different order are unequal. Nothing
    ''' or a different Count returns False before any element is compared; each pair is then
    ''' compared with the argument's element Equals.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CWeeklyTimerSettingCollection) As Boolean
        If objInfo Is Nothing = True Then Return False
        If objInfo.Count <> Me.Count Then Return False

        For i As Integer = 0 To Me.Count - 1
            If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
        Next
        Return True
    End Function

    ''' <summary>Week(文字列)に一致するCWeeklyTimerSettingを検索する</summary>
    Public Function GetItemByWeek(ByVal _Week As String) As CWeeklyTimerSetting
        ' A linear scan returns the first entry whose Week matches. It returns that same object,
        ' not a copy, and Nothing when nothing matches or the collection is empty. VB's = operator
        ' treats Nothing and "" as equal here.
        For i As Integer = 0 To Me.Count - 1
            If Me.Item(i).Week = _Week Then
                Return CType(Me.Item(i), CWeeklyTimerSetting)
            End If
        Next
        Return Nothing

    End Function

End Class
''' <summary>幅・高さ</summary>
<System.Xml.Serialization.XmlType( _
   Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")> _
Public Class CWidthHeightSize
    ''' <summary>
    ''' Both values start as "" so that Equals can call String.Equals on them without meeting
    ''' Nothing.
    ''' </summary>
    Public Sub New()
        myWidth = ""
        myHeight = ""
    End Sub
    Public Function Copy() As CWidthHeightSize
        Dim cln As New CWidthHeightSize
        With cln
            .Width = Me.Width
            .Height = Me.Height
        End With
        Return cln
    End Function


    ''' <summary>
    ''' Width and Height are compared as ordinal text, so "100" and "0100" are unequal; the argument
    ''' must not be Nothing.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CWidthHeightSize) As Boolean
        With objInfo
            If Me.Width.Equals(objInfo.Width) = False Then Return False
            If Me.Height.Equals(objInfo.Height) = False Then Return False
        End With
        Return True
    End Function


    Private myWidth As String
    Private myHeight As String

    Public Property Width() As String
        Get
            Return myWidth
        End Get
        Set(ByVal Value As String)
            myWidth = Value
        End Set
    End Property
    Public Property Height() As String
        Get
            Return myHeight
        End Get
        Set(ByVal Value As String)
            myHeight = Value
        End Set
    End Property
End Class

''' <summary>
''' One calendar date with a working-day flag. Year, Month and Day are held as text and start at "0"
''' until they are set.
''' </summary>
<System.Xml.Serialization.XmlType( _
   Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")> _
Public Class CWorkingDay
    '---------------------------------------------------------------------------------
    ' Constructor
    '---------------------------------------------------------------------------------
    Public Sub New()
        myYear = "0"
        myMonth = "0"
        myDay = "0"
        myEnable = "False"
    End Sub
    ''' <summary>
    ''' Every field is a string, so this field-by-field assignment already gives a fully independent
    ''' copy.
    ''' </summary>
    Public Function Copy() As CWorkingDay
        Dim cln As New CWorkingDay
        With cln
            .Year = Me.Year
            .Month = Me.Month
            .Day = Me.Day
            .Enable = Me.Enable
        End With
        Return cln
    End Function
    ''' <summary>
    ''' The date parts are compared as text before the flag, so Month "4" and "04" count as
    ''' different dates.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CWorkingDay) As Boolean
        With objInfo
            If Me.Year.Equals(objInfo.Year) = False Then Return False
            If Me.Month.Equals(objInfo.Month) = False Then Return False
            If Me.Day.Equals(objInfo.Day) = False Then Return False
            If Me.Enable.Equals(objInfo.Enable) = False Then Return False
        End With
        Return True
    End Function

    '---------------------------------------------------------------------------------
    ' Command, Parameter
    '---------------------------------------------------------------------------------
    Private myYear As String
    Private myMonth As String
    Private myDay As String
    Private myEnable As String

    Public Property Year() As String
        Get
            Return myYear
        End Get
        Set(ByVal Value As String)
            myYear = Value
        End Set
    End Property
    Public Property Month() As String
        Get
            Return myMonth
        End Get
        Set(ByVal Value As String)
            myMonth = Value
        End Set
    End Property
    Public Property Day() As String
        Get
            Return myDay
        End Get
        Set(ByVal Value As String)
            myDay = Value
        End Set
    End Property
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' Converts the stored text the same way CWeeklyTimerSetting.IsEnable does; text that
            ' is not a Boolean throws InvalidCastException.
            Return CType(myEnable, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            myEnable = Value
        End Set
    End Property
End Class
''' <summary>
''' CWorkingDaySettingのコレクション
''' </summary>
<System.Xml.Serialization.XmlType( _
    Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")> _
Public Class CWorkingDaySettingCollection
    Inherits CollectionBase

    Default Public Property Item(ByVal index As Integer) As CWorkingDay
        Get
            ' Casts from the untyped inner list; an index outside 0..Count-1 throws
            ' ArgumentOutOfRangeException.
            Return CType(List(index), CWorkingDay)
        End Get
        Set(ByVal Value As CWorkingDay)
            List(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As CWorkingDay) As Integer
        Return (List.Add(value))
    End Function

    Public Function IndexOf(ByVal value As CWorkingDay) As Integer
        Return (List.IndexOf(value))
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CWorkingDay)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CWorkingDay)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CWorkingDay) As Boolean
        Return (List.Contains(value))
    End Function

    ''' <summary>
    ''' コレクションのコピーを返す
    ''' </summary>
    Public Function Copy() As CWorkingDaySettingCollection
        Dim Cln As New CWorkingDaySettingCollection
        For i As Integer = 0 To Me.Count - 1
            Cln.Add(Me.Item(i).Copy)
        Next
        Return Cln
    End Function

    ''' <summary>
    ''' 値が同じかを返す
    ''' </summary>
    Public Function Equals(ByVal objInfo As CWorkingDaySettingCollection) As Boolean
        ' Nothing or a different Count is unequal. Otherwise entries are compared at the same
        ' index, so order matters.
        If objInfo Is Nothing = True Then Return False
        If objInfo.Count <> Me.Count Then Return False

        For i As Integer = 0 To Me.Count - 1
            If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' The range helpers read only the first and last items, so they give the real span only if
    ''' items are kept in date order; the collection never sorts. With items for years "2020" then
    ''' "2022", GetStartYear returns 2020 and GetEndYear returns 2022.
    ''' </summary>
    Public Function GetStartYear() As Integer
        ' An empty collection falls back to the full span of 1990 through 2089, January through
        ' December.
        If Me.Count = 0 Then Return 1990
        ' Convert.ToInt32 throws FormatException on non-numeric Year text; the constructor default
        ' "0" yields 0.
        Return Convert.ToInt32(Me.Item(0).Year)
    End Function
    Public Function GetEndYear() As Integer
        If Me.Count = 0 Then Return 2089
        Return Convert.ToInt32(Me.Item(Me.Count - 1).Year)
    End Function
    Public Function GetStartMonth() As Integer
        If Me.Count = 0 Then Return 1
        Return Convert.ToInt32(Me.Item(0).Month)
    End Function
    Public Function GetEndMonth() As Integer
        If Me.Count = 0 Then Return 12
        Return Convert.ToInt32(Me.Item(Me.Count - 1).Month)
    End Function

    ''' <summary>
    ''' 引数の値に一致する設定だけを返す
    ''' </summary>
    Public Function GetMonthlySetting(ByVal year As Integer, ByVal month As Integer) As CWorkingDaySettingCollection
        ' Matching uses exact text against Integer.ToString, so month 4 becomes "4" and an item
        ' stored as "04" is skipped. Matches are added as copies in their original order, and no
        ' match gives an empty collection, never Nothing.
        Dim tmpCollection As New CWorkingDaySettingCollection

        Dim stryear As String = year.ToString
        Dim strmonth As String = month.ToString

        For i As Integer = 0 To Me.Count - 1
            If Me.Item(i).Year.Equals(stryear) = True _
                AndAlso Me.Item(i).Month.Equals(strmonth) = True Then
                tmpCollection.Add(Me.Item(i).Copy)
            End If

        Next
        Return tmpCollection
    End Function

End Class
End Namespace
