' Represents a forecast end date as separate year, month and day strings and is used inside
' CConsumable. Copy returns a new instance with the same three strings. Equals compares year, then
' month, then day with ordinal string comparison and stops at the first difference.
Imports System.Xml.Serialization

Namespace AdminInfo.Comsumable

    ''' <summary>
    ''' Column EndForecast
    ''' </summary>
    <XmlTypeAttribute(NameSpace:="DataObjectV54.Device.AdminInfo.Comsumable")> _
    Public Class CEndForecast

#Region "Field"

        ''' <summary>
        ''' The parts are stored as text with no date validation, so a month of "13" is accepted and
        ''' a month of "3" does not equal "03".
        ''' </summary>
        Private myYear As String
        Private myMonth As String
        Private myDay As String

#End Region

#Region "Properties"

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

#Region "Constructor"

        ''' <summary>
        ''' All three parts start empty, so an unset forecast compares equal to another unset one
        ''' and never to a date that has been filled in.
        ''' </summary>
        Public Sub New()
            myYear = ""
            myMonth = ""
            myDay = ""
        End Sub

#End Region

#Region "Methods"

        ''' <summary>
        ''' Copy Method
        ''' </summary>
        Public Function Copy() As CEndForecast

            ' Strings are immutable, so copying them by assignment gives an instance that can be
            ' changed independently of this one.
            Dim objInfo As New CEndForecast
            With objInfo
                .Year = Me.Year
                .Month = Me.Month
                .Day = Me.Day
            End With
            Return objInfo

        End Function

        ''' <summary>
        ''' Equals Method
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CEndForecast) As Boolean
            ' The comparison is textual, so a Day of "5" differs from "05" even though both name
            ' the same day of the month.
            With objInfo
                If Not Me.Year.Equals(.Year) Then
                    Return False
                End If

                If Not Me.Month.Equals(.Month) Then
                    Return False
                End If

                If Not Me.Day.Equals(.Day) Then
                    Return False
                End If

            End With

            Return True
        End Function


#End Region

    End Class

End Namespace
