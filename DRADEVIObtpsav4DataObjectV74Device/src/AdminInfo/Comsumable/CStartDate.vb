' Stores a start date as year, month and day strings, serialized under the namespace on its
' XmlType attribute. New instances hold empty strings, Copy duplicates the three parts and Equals
' compares them.
Imports System.Xml.Serialization

Namespace AdminInfo.Comsumable
    ''' <summary>
    ''' XML produced by XmlSerializer for this type carries this namespace, so altering it alters
    ''' the serialized form.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.AdminInfo.Comsumable")> _
    Public Class CStartDate
        ' Member Variables
        Private myYear As String
        Private myMonth As String
        Private myDay As String

        ' Properties
        ' Property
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

        ''' <summary>
        ''' Starting from empty strings means each part of a new instance is a real string that
        ''' Equals can call into.
        ''' </summary>
        Public Sub New()
            myYear = ""
            myMonth = ""
            myDay = ""
        End Sub

        Public Function Copy() As CStartDate
            Dim _obj As CStartDate = New CStartDate
            With Me
                _obj.Year = .Year
                _obj.Month = .Month
                _obj.Day = .Day
            End With

            Return _obj
        End Function

        ''' <summary>
        ''' Parts are compared ordinally and case-sensitively, so "4" and "04" differ. objInfo must
        ''' not be Nothing, and the first mismatching part returns False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CStartDate) As Boolean
            With objInfo
                If Me.Year.Equals(.Year) = False Then Return False
                If Me.Month.Equals(.Month) = False Then Return False
                If Me.Day.Equals(.Day) = False Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
