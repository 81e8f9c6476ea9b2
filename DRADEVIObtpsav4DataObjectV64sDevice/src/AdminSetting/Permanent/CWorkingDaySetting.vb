' Holds a year, a month and a collection of working-day entries for that period. All three are set
' in the constructor, so none is Nothing on a new instance. Copy clones the collection through its
' own Copy, and Equals compares year and month as text and then the collection.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
Public Class CWorkingDaySetting

#Region "<<Const>>"

#End Region

#Region "<<Variable>>"
    Private myYear As String
    Private myMonth As String
    Private myWorkingDaySettingList As CWorkingDaySettingCollection
#End Region

#Region "<<Properties>>"
    Public Property Year() As String
        Get
            Year = Me.myYear
        End Get
        Set(ByVal Value As String)
            Me.myYear = Value
        End Set
    End Property


    Public Property Month() As String
        Get
            Month = Me.myMonth
        End Get
        Set(ByVal Value As String)
            Me.myMonth = Value
        End Set
    End Property

    Public Property WorkingDaySettingList() As CWorkingDaySettingCollection
        Get
            WorkingDaySettingList = Me.myWorkingDaySettingList
        End Get
        Set(ByVal Value As CWorkingDaySettingCollection)
            Me.myWorkingDaySettingList = Value
        End Set
    End Property
#End Region

#Region "<<Constructor>>"
    Public Sub New()
        Me.myYear = ""
        Me.myMonth = ""
        Me.myWorkingDaySettingList = New CWorkingDaySettingCollection
    End Sub
#End Region

#Region "<<Methods>>"
    ''' <summary>
    ''' Only the collection needs its own Copy; the two strings are immutable and can be shared.
    ''' </summary>
    Public Function Copy() As CWorkingDaySetting
        Dim objCopy As New CWorkingDaySetting
        With objCopy
            .Year = Me.Year
            .Month = Me.Month
            .WorkingDaySettingList = Me.WorkingDaySettingList.Copy()
        End With
        Copy = objCopy
    End Function

    Public Overloads Function Equals(ByVal objInfo As CWorkingDaySetting) As Boolean
        With objInfo
            ' Year and Month compare as ordinal strings, not numbers, so a month stored as "4"
            ' does not equal one stored as "04". objInfo must not be Nothing.
            If Not Me.Year.Equals(.Year) Then Return False
            If Not Me.Month.Equals(.Month) Then Return False
            If Not Me.WorkingDaySettingList.Equals(.WorkingDaySettingList) Then Return False
        End With
        Return True
    End Function
#End Region

#Region "<<Enum>>"

#End Region

End Class
End Namespace
