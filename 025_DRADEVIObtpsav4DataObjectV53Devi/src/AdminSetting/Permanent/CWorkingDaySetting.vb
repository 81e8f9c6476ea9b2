' Describes one calendar month of working days: Year and Month kept as text, plus a
' CWorkingDaySettingCollection. Copy gives callers a detached duplicate and Equals compares member
' by member. Both hand the list to the collection's own Copy and Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
  ' <summary>
  ' the working day(Weekly timer)
  ' </summary>
  ' <remarks>[ID:]
  ' </remarks>
  Public Class CWorkingDaySetting
#Region "Property"
    ''' <summary>
    ''' Year and Month start empty and their setters do no range check, so a value such as "13" for
    ''' Month is stored as given.
    ''' </summary>
    Private myYear As String = ""
    Private myMonth As String = ""
    Private myWorkingDaySettingList As CWorkingDaySettingCollection = New CWorkingDaySettingCollection

    ''' <summary>
    ''' [ID: ]the Year(2010- )
    ''' </summary>
    Public Property Year() As String
      Get
        Return myYear
      End Get
      Set(ByVal Value As String)
        myYear = Value
      End Set
    End Property
    ''' <summary>
    ''' [ID: ]the month (1-12)
    ''' </summary>
    Public Property Month() As String
      Get
        Return myMonth
      End Get
      Set(ByVal Value As String)
        myMonth = Value
      End Set
    End Property
    Public Property WorkingDaySettingList() As CWorkingDaySettingCollection
      Get
        Return myWorkingDaySettingList
      End Get
      Set(ByVal Value As CWorkingDaySettingCollection)
        myWorkingDaySettingList = Value
      End Set
    End Property
#End Region

    Public Sub New()
      MyBase.New()
    End Sub

    Public Function Copy() As CWorkingDaySetting
      Dim objInfo As New CWorkingDaySetting
      With objInfo
        .Year = Me.Year
        .Month = Me.Month
        ' Assigns the collection's Copy result, so the new object does not hold this instance's
        ' list reference.
        .WorkingDaySettingList = Me.WorkingDaySettingList.Copy
      End With
      Return objInfo
    End Function

    ''' <summary>
    ''' Compares text, not numbers: Year "2010" matches "2010", but Month "1" against "01" returns
    ''' False before the list is checked.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CWorkingDaySetting) As Boolean
      With objInfo
        If Not (Me.Year.Equals(.Year)) Then
          Return False
        End If
        If Not (Me.Month.Equals(.Month)) Then
          Return False
        End If
        If Not (Me.WorkingDaySettingList.Equals(.WorkingDaySettingList)) Then
          Return False
        End If     'ver1.1
      End With

      Return True
    End Function

  End Class
End Namespace
