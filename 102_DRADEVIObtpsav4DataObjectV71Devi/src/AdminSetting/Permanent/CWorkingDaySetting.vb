' Holds a year, a month and a collection of per-day working settings. Copy and Equals cover all
' three, and the collection is handled by its own Copy and Equals. Year and Month are free text
' that default to empty strings, and nothing here checks their range.
Namespace AdminSetting.Permanent
    Public Class CWorkingDaySetting
#Region "Property"
        Private myYear As String = ""
        Property Year() As String
            Get
                Return myYear
            End Get

            Set(ByVal Value As String)
                myYear = Value
            End Set
        End Property

        Private myMonth As String = ""
        Property Month() As String
            Get
                Return myMonth
            End Get
            Set(ByVal Value As String)
                myMonth = Value
            End Set
        End Property

        Private myWorkingDaySettingList As Parameter.CWorkingDaySettingCollection = New Parameter.CWorkingDaySettingCollection
        Property WorkingDaySettingList() As Parameter.CWorkingDaySettingCollection
            Get
                Return myWorkingDaySettingList
            End Get
            Set(ByVal Value As Parameter.CWorkingDaySettingCollection)
                myWorkingDaySettingList = Value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' The object initializer runs after construction, so the new instance's default collection
        ''' is replaced by the copied one.
        ''' </summary>
        Function Copy() As CWorkingDaySetting
            Return New CWorkingDaySetting With {.Year = Me.Year _
                                          , .Month = Me.Month _
                                          , .WorkingDaySettingList = Me.WorkingDaySettingList.Copy _
                                     }
        End Function

        ''' <summary>
        ''' Year and Month are compared as exact strings, so "4" and "04" differ. The checks stop at
        ''' the first mismatch, and objInfo must not be Nothing.
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CWorkingDaySetting) As Boolean
            With objInfo
                If Not (Me.Year.Equals(.Year)) Then
                    Return False
                End If
                If Not (Me.Month.Equals(.Month)) Then
                    Return False
                End If
                If Not (Me.WorkingDaySettingList.Equals(.WorkingDaySettingList)) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region
    End Class
End Namespace
