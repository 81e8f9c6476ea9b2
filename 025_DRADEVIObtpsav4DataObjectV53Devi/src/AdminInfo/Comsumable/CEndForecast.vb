' Holds a consumable's forecast end date as separate year, month and day strings, with no
' validation or conversion to a date type. Copy copies the three strings into a new instance, and
' Equals compares them in year, month, day order.
Option Explicit On 

Imports System.Xml.Serialization

Namespace AdminInfo.Comsumable
    <XmlType(Namespace:="DataObjectV53.Device.AdminInfo.Comsumable")> _
    Public Class CEndForecast

#Region "Xml Field"
        ''' <summary>
        ''' Empty strings mark an unset part. A month such as "13" is accepted, because nothing here
        ''' checks the values.
        ''' </summary>
        Private myYear As String = ""
        Private myMonth As String = ""
        Private myDay As String = ""
#End Region

#Region "Xml Property"
        Public Property Year() As String
            Set(ByVal Value As String)
                myYear = Value
            End Set
            Get
                Return myYear
            End Get
        End Property

        Public Property Month() As String
            Set(ByVal Value As String)
                myMonth = Value
            End Set
            Get
                Return myMonth
            End Get
        End Property

        Public Property Day() As String
            Set(ByVal Value As String)
                myDay = Value
            End Set
            Get
                Return myDay
            End Get
        End Property
#End Region

        Public Function Copy() As CEndForecast

            Dim info As New CEndForecast
            With info
                .Year = Me.Year
                .Month = Me.Month
                .Day = Me.Day
            End With
            Return info
        End Function

        ''' <summary>
        ''' Compares as text, so month "3" and "03" are unequal even though they name the same
        ''' month. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CEndForecast) As Boolean

            With objInfo

                If Me.Year.Equals(.Year) = False Then
                    Return False
                End If
                If Me.Month.Equals(.Month) = False Then
                    Return False
                End If
                If Me.Day.Equals(.Day) = False Then
                    Return False
                End If

            End With

            Return True

        End Function
    End Class

End Namespace
