' Holds a start date as separate year, month and day strings for XML serialization, with no date
' parsing or validation. Copy and Equals handle the three parts one by one.
Imports System.Xml.Serialization

Namespace AdminInfo.Comsumable
    ''' <summary>
    ''' Start date of a consumable
    ''' </summary>
    <XmlType(Namespace:="DataObjectV69.Device.AdminInfo.Comsumable")> _
    Public Class CStartDate
        ''' <summary>
        ''' The parts default to empty strings, so a fresh instance equals another fresh one. A day
        ''' of "7" does not match "07".
        ''' </summary>
        Private myYear As String = ""
        Public Property Year() As String
            Get
                Return myYear
            End Get
            Set(ByVal value As String)
                myYear = value
            End Set
        End Property

        Private myMonth As String = ""
        Public Property Month() As String
            Get
                Return myMonth
            End Get
            Set(ByVal value As String)
                myMonth = value
            End Set
        End Property

        Private myDay As String = ""
        Public Property Day() As String
            Get
                Return myDay
            End Get
            Set(ByVal value As String)
                myDay = value
            End Set
        End Property

        Public Sub New()

        End Sub

        Public Function Copy() As CStartDate
            Dim retObj As New CStartDate()
            With retObj
                .Year = Me.Year
                .Month = Me.Month
                .Day = Me.Day
            End With
            Return retObj
        End Function

        ''' <summary>
        ''' The comparison is ordinal and case-sensitive. A Nothing argument throws instead of
        ''' returning False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CStartDate) As Boolean
            With objInfo
                If Not Me.Year.Equals(.Year) Then Return False
                If Not Me.Month.Equals(.Month) Then Return False
                If Not Me.Day.Equals(.Day) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
