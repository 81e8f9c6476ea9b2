Imports System.Xml.Serialization
Imports System.Xml.Schema
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' Stored with XmlSerializer under this type namespace. Each public read/write property is
    ''' written as an element of the same name, so renaming one stops older XML from loading into
    ''' it. XmlSerializer also needs the public parameterless constructor.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent")> _
    Public Class CWorkingDaySetting
        Private myYear As String = ""

        ''' <summary>
        ''' This property get/set year.   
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

        Private myMonth As String = ""

        ''' <summary>
        ''' This property get/set month.   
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
        ''' Starts as an empty collection, not Nothing, so Copy and Equals can call into it on a
        ''' freshly created object.
        ''' </summary>
        Private myWorkingDaySettingList As New CWorkingDaySettingCollection

        ''' <summary>
        ''' This property get/set working day setting list.  
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property WorkingDaySettingList() As CWorkingDaySettingCollection
            Get
                Return myWorkingDaySettingList
            End Get
            Set(ByVal Value As CWorkingDaySettingCollection)
                myWorkingDaySettingList = Value
            End Set
        End Property

        ''' <summary>
        ''' Initialization
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' This method provides a solution of copy function that needs a copy of CWorkingDaySetting without recording setting information.
        '''          It returns an instance of CWorkingDaySetting with saving setting information.
        ''' </summary>
        ''' <returns>CWorkingDaySetting class</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWorkingDaySetting
            Dim objInfo As New CWorkingDaySetting
            With objInfo
                .Year = Me.Year
                .Month = Me.Month
                ' Year and Month are immutable strings and can be assigned directly. The list goes
                ' through its own Copy rather than being assigned, so the result does not hold
                ' this instance's collection reference.
                .WorkingDaySettingList = Me.WorkingDaySettingList.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' This function provides a solution to comparision of current instance of class CWorkingDaySetting and its members with another instanceof class CWorkingDaySetting.
        ''' </summary>
        ''' <param name="objInfo">CWorkingDaySetting class</param>
        ''' <returns>Compare result 
        ''' <para>True: Same</para> 
        ''' <para>False: Not same</para></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CWorkingDaySetting) As Boolean
            ' objInfo must not be Nothing, and neither side's Year, Month or list may be Nothing,
            ' or this throws NullReferenceException. String.Equals is ordinal and case-sensitive,
            ' so "03" and "3" differ. This overload does not replace Object.Equals, so code that
            ' compares through Object still gets reference equality.
            With objInfo
                If Me.Year.Equals(.Year) = False Then
                    Return False
                ElseIf Me.Month.Equals(.Month) = False Then
                    Return False
                ElseIf Me.WorkingDaySettingList.Equals(.WorkingDaySettingList) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
