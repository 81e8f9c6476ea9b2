' Holds a year, a month and a collection of working day entries for XML serialization. Year and
' Month are plain strings with no parsing or range check in this class, so any text, including "",
' is kept and compared as written. Copy and Equals handle the collection through its own Copy and
' Equals.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    <Xml.Serialization.XmlTypeAttribute([Namespace]:="DataObject.Device.AdminSetting.Permanent")> _
    Public Class CWorkingDaySetting
#Region "メンバー"
        ''' <summary>
        ''' Both start empty; "2" and "02" count as different months because the comparison is on
        ''' text.
        ''' </summary>
        Private myYear As String = ""
        Private myMonth As String = ""
        Private myWorkingDaySettingList As New CWorkingDaySettingCollection
#End Region

#Region "プロパティ"
        Public Property Year() As String
            Set(ByVal value As String)
                myYear = value
            End Set
            Get
                Return myYear
            End Get
        End Property

        Public Property Month() As String
            Set(ByVal value As String)
                myMonth = value
            End Set
            Get
                Return myMonth
            End Get
        End Property

        Public Property WorkingDaySettingList() As CWorkingDaySettingCollection
            Set(ByVal value As CWorkingDaySettingCollection)
                myWorkingDaySettingList = value
            End Set
            Get
                Return myWorkingDaySettingList
            End Get
        End Property

#End Region

#Region "コンストラクタ"
        Public Sub New()
        End Sub
#End Region

#Region "コピー関数"
        Public Function Copy() As CWorkingDaySetting
            Dim ret As New CWorkingDaySetting
            With ret
                .Year = Year
                .Month = Month
                .WorkingDaySettingList = WorkingDaySettingList.Copy
            End With
            Return ret
        End Function
#End Region

#Region "一致検査関数"
        ''' <summary>
        ''' 一致検査
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWorkingDaySetting) As Boolean
            ' objInfo and the WorkingDaySettingList on this side must not be Nothing. The checks
            ' run Year, then Month, then the collection, and stop at the first mismatch.
            With objInfo
                If Not Year.Equals(.Year) Then
                    Return False
                End If
                If Not Month.Equals(.Month) Then
                    Return False
                End If
                If Not WorkingDaySettingList.Equals(.WorkingDaySettingList) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
