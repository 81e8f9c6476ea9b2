' Holds a forecast end date as separate year, month and day strings for XML serialization. The
' parts are never parsed or checked as a real date. Copy and Equals work part by part.
Imports System.Xml.Serialization

Namespace AdminInfo.Comsumable
    ''' <summary>
    ''' Forecast end date of a consumable
    ''' </summary>
    <XmlType(Namespace:="DataObjectV69.Device.AdminInfo.Comsumable")> _
    Public Class CEndForecast
        ''' <summary>
        ''' All three parts are text, so in Equals a month of "3" does not equal "03".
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

        Public Function Copy() As CEndForecast
            Dim retObj As New CEndForecast()
            With retObj
                .Year = Me.Year
                .Month = Me.Month
                .Day = Me.Day
            End With
            Return retObj
        End Function

        ''' <summary>
        ''' Year is compared first, then month, then day. The first difference returns False, and
        ''' objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CEndForecast) As Boolean
            With objInfo
                If Not Me.Year.Equals(.Year) Then Return False
                If Not Me.Month.Equals(.Month) Then Return False
                If Not Me.Day.Equals(.Day) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
