' Describes a consumable with a name, type and color held as strings, plus three child objects for
' its current level, start date and end forecast. All members start non-Nothing through field
' initializers. CConsumable.Copy copies its strings and calls Copy on each child, and its Equals
' compares fields in declaration order, calling each child's Equals. The four classes here thus
' form one tree that is copied and compared from the top down. Every leaf value is text, so
' comparisons are ordinal and case-sensitive, and Option Strict On rules out implicit narrowing
' conversions throughout.
Option Strict On
Imports System.Xml.Serialization

Namespace AdminInfo.Comsumable

<XmlType(Namespace := "DataObjectV515s.Device.AdminInfo.Comsumable")> _
Public Class CConsumable

    ''' <summary>
    ''' Empty initial strings and New child objects let Copy and Equals run on a default instance. A
    ''' setter given Nothing removes that guarantee for its member.
    ''' </summary>
    Private myName As String = ""
    Private myCurrentLevel As New CConsumableCurrentLevel
    Private myStartDate As New CStartDate
    Private myEndForecast As New CEndForecast
    Private myType As String = ""
    Private myColor As String = ""
    Public Property Name() As String
        Get
            Return myName
        End Get
        Set(ByVal Value As String)
            myName = Value
        End Set
    End Property
    Public Property CurrentLevel() As CConsumableCurrentLevel
        Get
            Return myCurrentLevel
        End Get
        Set(ByVal Value As CConsumableCurrentLevel)
            myCurrentLevel = Value
        End Set
    End Property
    Public Property StartDate() As CStartDate
        Get
            Return myStartDate
        End Get
        Set(ByVal Value As CStartDate)
            myStartDate = Value
        End Set
    End Property
    Public Property EndForecast() As CEndForecast
        Get
            Return myEndForecast
        End Get
        Set(ByVal Value As CEndForecast)
            myEndForecast = Value
        End Set
    End Property
    Public Property Type() As String
        Get
            Return myType
        End Get
        Set(ByVal Value As String)
            myType = Value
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

    ''' <summary>
    ''' Strings are copied by reference, which is enough because String values cannot change. The
    ''' three children are replaced by the objects their own Copy methods return.
    ''' </summary>
    Public Function Copy() As CConsumable
        Dim retValue As New CConsumable
        With retValue
            .Name = Me.Name
            .CurrentLevel = Me.CurrentLevel.Copy
            .StartDate = Me.StartDate.Copy
            .EndForecast = Me.EndForecast.Copy
            .Type = Me.Type
            .Color = Me.Color
        End With
        Return retValue
    End Function

    Public Function Equals(ByVal objInfo As CConsumable) As Boolean
        ' objInfo must not be Nothing, or the first access through the With block raises
        ' NullReferenceException. The If Not form behaves like the "= False" tests in the other
        ' classes: the first differing member returns False.
        With objInfo
            If Not Me.Name.Equals(.Name) Then
                Return False
            End If
            ' CurrentLevel's Equals, defined below, compares LevelPer and LevelState as text.
            If Not Me.CurrentLevel.Equals(.CurrentLevel) Then
                Return False
            End If
            If Not Me.StartDate.Equals(.StartDate) Then
                Return False
            End If
            If Not Me.EndForecast.Equals(.EndForecast) Then
                Return False
            End If
            If Not Me.Type.Equals(.Type) Then
                Return False
            End If
            If Not Me.Color.Equals(.Color) Then
                Return False
            End If
        End With
        Return True
    End Function

End Class

<XmlType(Namespace := "DataObjectV515s.Device.AdminInfo.Comsumable")> _
Public Class CConsumableCurrentLevel

    ''' <summary>
    ''' Held as text, so "50" and "050" compare as different values.
    ''' </summary>
    Private myLevelPer As String = ""
    Private myLevelState As String = ""
    Public Property LevelPer() As String
        Get
            Return myLevelPer
        End Get
        Set(ByVal Value As String)
            myLevelPer = Value
        End Set
    End Property
    Public Property LevelState() As String
        Get
            Return myLevelState
        End Get
        Set(ByVal Value As String)
            myLevelState = Value
        End Set
    End Property

    ''' <summary>
    ''' Both values are strings, so assigning them gives the copy the same text without sharing any
    ''' mutable state.
    ''' </summary>
    Public Function Copy() As CConsumableCurrentLevel
        Dim retValue As New CConsumableCurrentLevel
        With retValue
            .LevelPer = Me.LevelPer
            .LevelState = Me.LevelState
        End With
        Return retValue
    End Function

    Public Function Equals(ByVal objInfo As CConsumableCurrentLevel) As Boolean
        With objInfo
            If Not Me.LevelPer.Equals(.LevelPer) Then
                Return False
            End If
            If Not Me.LevelState.Equals(.LevelState) Then
                Return False
            End If
        End With
        Return True
    End Function

End Class

''' <summary>
''' Has the same three text fields and method shapes as CStartDate, but the two are separate types.
''' Their Equals methods therefore cannot compare an end forecast with a start date.
''' </summary>
<XmlType(Namespace := "DataObjectV515s.Device.AdminInfo.Comsumable")> _
Public Class CEndForecast

    ''' <summary>
    ''' Year, Month and Day are separate strings with no range check; whatever text is stored is
    ''' copied and compared as is.
    ''' </summary>
    Private myYear As String = ""
    Private myMonth As String = ""
    Private myDay As String = ""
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

    Public Function Copy() As CEndForecast
        Dim retValue As New CEndForecast
        With retValue
            .Year = Me.Year
            .Month = Me.Month
            .Day = Me.Day
        End With
        Return retValue
    End Function

    ''' <summary>
    ''' Compares Year, then Month, then Day ordinally, so "5" and "05" for Month count as different
    ''' dates.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CEndForecast) As Boolean
        With objInfo
            If Not Me.Year.Equals(.Year) Then
                Return False
            End If
            If Not Me.Month.Equals(.Month) Then
                Return False
            End If
            If Not Me.Day.Equals(.Day) Then
                Return False
            End If
        End With
        Return True
    End Function

End Class

''' <summary>
''' Same structure as CEndForecast: Copy duplicates the three strings, and Equals compares them in
''' Year, Month, Day order.
''' </summary>
<XmlType(Namespace := "DataObjectV515s.Device.AdminInfo.Comsumable")> _
Public Class CStartDate

    Private myYear As String = ""
    Private myMonth As String = ""
    Private myDay As String = ""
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

    Public Function Copy() As CStartDate
        Dim retValue As New CStartDate
        With retValue
            .Year = Me.Year
            .Month = Me.Month
            .Day = Me.Day
        End With
        Return retValue
    End Function

    ''' <summary>
    ''' A Nothing objInfo raises NullReferenceException at the first access. A Nothing field on
    ''' objInfo's side only returns False, since String.Equals returns False for a Nothing argument.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CStartDate) As Boolean
        With objInfo
            If Not Me.Year.Equals(.Year) Then
                Return False
            End If
            If Not Me.Month.Equals(.Month) Then
                Return False
            End If
            If Not Me.Day.Equals(.Day) Then
                Return False
            End If
        End With
        Return True
    End Function

End Class

End Namespace
