' Stores a forecast date as three separate strings for year, month and day, with Copy and Equals;
' its members and behavior match CStartDate one for one.
Imports System.Xml.Serialization

Namespace AdminInfo.Comsumable
    <XmlType(Namespace:="DataObjectV70.Device.AdminInfo.Comsumable")> _
    Public Class CEndForecast
#Region " Field "
        ''' <summary>
        ''' No range or format check is made, so Month may hold any text, and padded and unpadded
        ''' forms such as "3" and "03" compare as different in Equals.
        ''' </summary>
        Private myYear As String = ""
        Private myMonth As String = ""
        Private myDay As String = ""
#End Region

#Region " Property "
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
#End Region

#Region " Method "
        Public Function Copy() As CEndForecast
            Dim objResult As CEndForecast = New CEndForecast()
            objResult.Year = Me.Year
            objResult.Month = Me.Month
            objResult.Day = Me.Day

            Return objResult
        End Function
        Public Overloads Function Equals(ByVal objInfo As CEndForecast) As Boolean
            ' objInfo must not be Nothing. The parts are compared year, month, then day, each by
            ' exact text, and the first difference returns False.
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

#End Region

    End Class
End Namespace
