' Holds an alert setting as three strings (Enable, ReportAddress, ReportTime) plus a nested
' CReportItem, and gives it a Copy and a typed Equals. Both methods handle the same four members,
' so a member added to the class has to be added to each of them.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
Public Class CAlert
Public Sub New()

End Sub

  ''' <summary>
  ''' Enable is kept as text rather than a Boolean and starts as "False".
  ''' </summary>
  Private myEnable As String = "False"
  Public Property Enable() As String
    Get
      Return Me.myEnable
    End Get
    Set(ByVal Value As String)
      Me.myEnable = Value
    End Set
  End Property

  Private myReportAddress As String = ""
  Public Property ReportAddress() As String
    Get
      Return Me.myReportAddress
    End Get
    Set(ByVal Value As String)
      Me.myReportAddress = Value
    End Set
  End Property

  Private myReportTime As String = ""
  Public Property ReportTime() As String
    Get
      Return Me.myReportTime
    End Get
    Set(ByVal Value As String)
      Me.myReportTime = Value
    End Set
  End Property

  Private myReportItem As New CReportItem
  Public Property ReportItem() As CReportItem
    Get
      Return Me.myReportItem
    End Get
    Set(ByVal Value As CReportItem)
      Me.myReportItem = Value
    End Set
  End Property

  Public Function Copy() As CAlert
    Dim copyobj As New CAlert

    With copyobj
      .Enable = Me.Enable
      .ReportAddress = Me.ReportAddress
      .ReportTime = Me.ReportTime

      ' The nested item goes through its own Copy instead of assigning the same reference to the
      ' new object.
      .ReportItem = Me.ReportItem.Copy()
    End With

    Return copyobj

  End Function

  ''' <summary>
  ''' objInfo must not be Nothing, and neither may this instance's three strings, since their
  ''' instance Equals is called. Comparison is ordinal and case-sensitive, so "false" and "False"
  ''' differ.
  ''' </summary>
  Public Overloads Function Equals(ByVal objInfo As CAlert) As Boolean
    With objInfo
      If Not Me.Enable.Equals(.Enable) Then Return False
      If Not Me.ReportAddress.Equals(.ReportAddress) Then Return False
      If Not Me.ReportTime.Equals(.ReportTime) Then Return False

      If Not (Me.ReportItem.Equals(.ReportItem)) Then Return False

    End With

    Return True

  End Function

End Class
End Namespace
