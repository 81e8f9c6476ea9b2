' Pairs a year and a month, both kept as strings, with a collection of per-day working settings.
' The constructor starts both strings empty and creates an empty collection, so Copy and Equals
' can dereference all three members without checks. Copy assigns the two strings across and takes
' the list from the collection's own Copy. Equals compares year, month and then the list,
' returning False at the first difference.
Namespace AdminSetting.Permanent
''' <summary>
''' WorkingDay setting
''' </summary>
''' <remarks></remarks>
Public Class CWorkingDaySetting

#Region "Constructor"

    ''' <summary>
    ''' WorkingDay setting
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        myYear = ""
        myMonth = ""
        ' The list is created empty rather than left Nothing because Copy calls its Copy method
        ' and Equals calls its Equals method.
        myWorkingDaySettingList = New Parameter.CWorkingDaySettingCollection
    End Sub

#End Region

#Region "Function"
    ''' <summary>
    ''' Copy
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CWorkingDaySetting
        Dim objNewObj As New CWorkingDaySetting

        With objNewObj
            .Year = Me.Year
            .Month = Me.Month
            .WorkingDaySettingList = Me.WorkingDaySettingList.Copy()
        End With
        Return objNewObj
    End Function

    ''' <summary>
    '''  Equals
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CWorkingDaySetting) As Boolean
        With objInfo
            ' String.Equals is ordinal and case-sensitive, so values stored in different forms
            ' count as different. For example, a month of "4" does not equal "04".
            If Not Me.Year.Equals(.Year) Then Return False
            If Not Me.Month.Equals(.Month) Then Return False
            If Not Me.WorkingDaySettingList.Equals(.WorkingDaySettingList) Then Return False
        End With
        ' Assigning to the function name sets the return value. Reaching this line means all three
        ' members matched.
        equals = True
    End Function

#End Region

#Region "Properties"

    Private myYear As String
    Private myMonth As String
    Private myWorkingDaySettingList As Parameter.CWorkingDaySettingCollection

    ''' <summary>
    '''  Year
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Year() As String
        Get
            Return myYear
        End Get
        Set(ByVal Value As String)
            myYear = Value
        End Set
    End Property

    ''' <summary>
    '''  Month
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Month() As String
        Get
            Return myMonth
        End Get
        Set(ByVal Value As String)
            myMonth = Value
        End Set
    End Property

    ''' <summary>
    '''  Day of the week setting
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property WorkingDaySettingList() As Parameter.CWorkingDaySettingCollection
        Get
            Return myWorkingDaySettingList
        End Get
        Set(ByVal Value As Parameter.CWorkingDaySettingCollection)
            myWorkingDaySettingList = Value
        End Set
    End Property


#End Region

End Class
End Namespace
