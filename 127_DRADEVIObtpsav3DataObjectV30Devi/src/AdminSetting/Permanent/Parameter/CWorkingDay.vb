' Represents a calendar of working days. Each CWorkingDay stores a year, month, day and enable
' flag as strings, and CWorkingDaySettingCollection holds them in a typed list. The collection's
' range getters read only the first and last elements, so they give the calendar's span only when
' entries are stored in ascending date order; with no entries they return fixed defaults.
' GetMonthlySetting filters one month by exact string match and returns copies, so callers can
' edit the result without touching the stored calendar.
Imports System
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting

Namespace AdminSetting.Permanent.Parameter
<XmlTypeAttribute(Namespace:="DataObjectV30.Device.AdminSetting.Permanent.Parameter")> _
Public Class CWorkingDay

#Region "Member Valiable"

    Private myYear As String
    Private myMonth As String
    Private myDay As String
    Private myEnable As String
#End Region

#Region "Property"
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
#End Region

#Region "New"
    ''' <summary>
    ''' The numeric parts start as "0" rather than empty, so Convert.ToInt32 in the range getters
    ''' yields 0 for an unset entry instead of throwing.
    ''' </summary>
    Public Sub New()
        myYear = "0"
        myMonth = "0"
        myDay = "0"
        myEnable = "False"
    End Sub
#End Region

    '----DataCopy-----
    Public Function Copy() As CWorkingDay
        Dim objCopy As New CWorkingDay()
        With objCopy
            .Year = Year
            .Month = Month
            .Day = Day
            .Enable = Enable
        End With
        Return objCopy
    End Function

    '-----Equals----
    Public Overloads Function Equals(ByVal objInfo As CWorkingDay) As Boolean
        With objInfo
            If Not Me.Year.Equals(.Year) Then Return False
            If Not Me.Month.Equals(.Month) Then Return False
            If Not Me.Day.Equals(.Day) Then Return False
            If Not Me.Enable.Equals(.Enable) Then Return False
        End With
        Return True
    End Function

#Region "Extend Property"
    ''' <summary>
    ''' Kept out of XML, so only Enable is serialized. The getter throws InvalidCastException if
    ''' Enable holds text that CBool cannot convert.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            Return CBool(myEnable)
        End Get
        Set(ByVal Value As Boolean)
            myEnable = CStr(Value)
        End Set
    End Property
#End Region

End Class

<XmlTypeAttribute(Namespace:="DataObjectV30.Device.AdminSetting.Permanent.Parameter")> _
Public Class CWorkingDaySettingCollection
    Inherits CollectionBase

#Region "Property"

    Default Public Property Item(ByVal index As Integer) As CWorkingDay
        Get
            Return CType(list.Item(index), CWorkingDay)
        End Get
        Set(ByVal Value As CWorkingDay)
            list.Item(index) = Value
        End Set
    End Property

#End Region

#Region "Shred Method"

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

    Public Function Copy() As CWorkingDaySettingCollection
        Dim objCopy As New CWorkingDaySettingCollection
        For i As Integer = 0 To Me.Count - 1
            objCopy.Add(Me.Item(i).Copy)
        Next
        Return objCopy
    End Function

    Public Overloads Function Equals(ByVal objInfo As CWorkingDaySettingCollection) As Boolean
        If objInfo Is Nothing Then
            Return False
        End If
        If objInfo.Count <> Me.Count Then
            Return False
        End If
        For i As Integer = 0 To Me.Count - 1
            ' Element i is compared with element i using the value Equals of CWorkingDay, and the
            ' first mismatch ends the loop, so order matters.
            If Not objInfo(i).Equals(Me(i)) Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' With no entries this returns 1990. Otherwise it returns the first entry's Year as an
    ''' integer; for example, entries for "2023" then "2024" give 2023. A non-numeric Year throws
    ''' FormatException.
    ''' </summary>
    Public Function GetStartYear() As Integer
        If Me.Count = 0 Then
            Return 1990
        End If

        Return (Convert.ToInt32(Me(0).Year))
    End Function

    ''' <summary>
    ''' With no entries this returns 2089. Otherwise it returns the last entry's Year, so the same
    ''' two entries give 2024.
    ''' </summary>
    Public Function GetEndYear() As Integer
        If Me.Count = 0 Then
            Return 2089
        End If

        Return (Convert.ToInt32(Me(Me.Count - 1).Year))
    End Function
    ''' <summary>
    ''' The start-month default is 1 and the end-month default is 12. Together with the year
    ''' defaults, an empty collection spans 1990-01 to 2089-12.
    ''' </summary>
    Public Function GetStartMonth() As Integer
        If Me.Count = 0 Then
            Return 1
        End If
        Return Convert.ToInt32(Me(0).Month)
    End Function
    Public Function GetEndMonth() As Integer
        If Me.Count = 0 Then
            Return 12
        End If
        Return Convert.ToInt32(Me(Me.Count - 1).Month)
    End Function

    ''' <summary>
    ''' Matches on the plain decimal text of year and month, so month 3 matches a stored "3" but not
    ''' "03". An entry is included only when both year and month match, and an empty collection is
    ''' returned when nothing matches.
    ''' </summary>
    Public Function GetMonthlySetting(ByVal year As Integer, ByVal month As Integer) As CWorkingDaySettingCollection
        Dim objResult As New CWorkingDaySettingCollection
        Dim yearStr As String = year.ToString
        Dim monthStr As String = month.ToString

        For i As Integer = 0 To Me.Count - 1
            If Me.Item(i).Year.Equals(yearStr) AndAlso Me.Item(i).Month.Equals(monthStr) Then
                objResult.Add(Me.Item(i).Copy)
            End If
        Next
        Return objResult
    End Function
#End Region

End Class

End Namespace
