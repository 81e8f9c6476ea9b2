Option Explicit On
Option Strict On

Namespace AdminInfo.ExternalCertificateInfo
    ''' <summary>
    ''' Date parts are held as separate strings, with no parsing or range checks, so a month of "13"
    ''' is kept as given. No XmlType attribute is set, so the XML type name follows the class name.
    ''' </summary>
    Public Class CValidDate

#Region "Member"
        ''' <summary>
        ''' Every part defaults to an empty string, so a date that was never filled in is all empty
        ''' strings rather than Nothing.
        ''' </summary>
        Private myYear As String = ""

        Private myMonth As String = ""

        Private myDay As String = ""

        Private myHour As String = ""

        Private myMinute As String = ""

        Private mySecond As String = ""

#End Region

#Region "Property"
        Public Property Year() As String
            Get
                Return myYear
            End Get
            Set(ByVal value As String)
                myYear = value
            End Set
        End Property

        Public Property Month() As String
            Get
                Return myMonth
            End Get
            Set(ByVal value As String)
                myMonth = value
            End Set
        End Property

        Public Property Day() As String
            Get
                Return myDay
            End Get
            Set(ByVal value As String)
                myDay = value
            End Set
        End Property

        Public Property Hour() As String
            Get
                Return myHour
            End Get
            Set(ByVal value As String)
                myHour = value
            End Set
        End Property

        Public Property Minute() As String
            Get
                Return myMinute
            End Get
            Set(ByVal value As String)
                myMinute = value
            End Set
        End Property

        Public Property Second() As String
            Get
                Return mySecond
            End Get
            Set(ByVal value As String)
                mySecond = value
            End Set
        End Property

#End Region

#Region "Constructor"
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region "Instance"

        Public Function Copy() As CValidDate
            Dim theNew As New CValidDate
            With theNew
                .Year = Year
                .Month = Month
                .Day = Day
                .Hour = Hour
                .Minute = Minute
                .Second = Second
            End With
            Return theNew
        End Function

        ''' <summary>
        ''' Parts are compared as text, not as numbers: a Month of "05" and one of "5" are unequal.
        ''' objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CValidDate) As Boolean
            With objInfo
                If Year.Equals(.Year) = False Then
                    Return False
                End If
                If Month.Equals(.Month) = False Then
                    Return False
                End If
                If Day.Equals(.Day) = False Then
                    Return False
                End If
                If Hour.Equals(.Hour) = False Then
                    Return False
                End If
                If Minute.Equals(.Minute) = False Then
                    Return False
                End If
                If Second.Equals(.Second) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region

    End Class

End Namespace
