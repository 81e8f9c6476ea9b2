' Represents one dated day entry, with year, month and day kept as text that defaults to "0" and
' an enable flag kept as "True" or "False". GetMonthlySetting in CWorkingDaySettingCollection
' selects entries by exact string match on Year and Month, and that collection's Copy and Equals
' call this class's Copy and Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    <XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CWorkingDay
        ''' <summary>
        ''' Values are matched as text, so they must be written without padding: GetMonthlySetting
        ''' builds "5" from month 5 and would skip an entry whose Month is "05".
        ''' </summary>
        Private myYear As String = "0"
        Private myMonth As String = "0"
        Private myDay As String = "0"
        Private myEnable As String = "False"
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

        ''' <summary>
        ''' Copy this instance.
        ''' </summary>
        Public Function Copy() As CWorkingDay
            Dim objDest As New CWorkingDay()
            With objDest
                .Year = Me.Year
                .Month = Me.Month
                .Day = Me.Day
                .Enable = Me.Enable

            End With
            Return objDest
        End Function
        ''' <summary>
        ''' Is equals the specified object information?
        ''' </summary>
        ''' <param name="objInfo">Object information.</param>
        Public Overloads Function Equals(ByVal objInfo As CWorkingDay) As Boolean
            ' objInfo must not be Nothing; comparison is ordinal, so a Day of "7" and one of "07"
            ' differ.
            With objInfo
                If Not Year.Equals(.Year) Then Return False
                If Not Month.Equals(.Month) Then Return False
                If Not Day.Equals(.Day) Then Return False
                If Not Enable.Equals(.Enable) Then Return False


            End With
            Return True
        End Function
        ''' <summary>
        ''' XmlIgnore keeps only Enable in the XML; IsEnable reads it with CBool, which throws
        ''' InvalidCastException for text it cannot read as a Boolean.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                myEnable = CStr(value)
            End Set
        End Property
    End Class
End Namespace
