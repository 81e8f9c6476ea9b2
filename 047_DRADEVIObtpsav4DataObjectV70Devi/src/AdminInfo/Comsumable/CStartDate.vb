' Stores a start date as three separate strings for year, month and day, with Copy and Equals; the
' members mirror CEndForecast one for one.
Imports System.Xml.Serialization

Namespace AdminInfo.Comsumable
    <XmlType(Namespace:="DataObjectV70.Device.AdminInfo.Comsumable")> _
    Public Class CStartDate

#Region " Field "
        ''' <summary>
        ''' Every part starts as an empty string, so two fresh instances are equal. The strings are
        ''' not parsed, so "2" and "02" for Month are different values to Equals.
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
        Public Function Copy() As CStartDate
            Dim objResult As CStartDate = New CStartDate()
            objResult.Year = Me.Year
            objResult.Month = Me.Month
            objResult.Day = Me.Day

            Return objResult
        End Function
        Public Overloads Function Equals(ByVal objInfo As CStartDate) As Boolean
            ' objInfo and this instance's three parts must not be Nothing, because String.Equals
            ' is called on this side. A Nothing part on objInfo simply compares unequal.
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
