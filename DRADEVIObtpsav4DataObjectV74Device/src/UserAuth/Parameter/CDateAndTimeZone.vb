' Holds a time-zone offset as hour and minute text with no parsing, so signs and zero padding are
' kept exactly as given. CDateAndTime uses Copy and Equals here to copy and compare its zone.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' Time Zone Setting
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.UserAuth.Parameter")> _
    Public Class CDateAndTimeZone
        ''' <summary>
        ''' Both parts default to empty text rather than to a zero offset.
        ''' </summary>
        Private myHour As String = ""
        Private myMinute As String = ""
        ''' <summary>
        ''' Hour
        ''' </summary>
        Public Property Hour() As String
            Get
                Return myHour
            End Get
            Set(ByVal value As String)
                myHour = value
            End Set
        End Property
        ''' <summary>
        ''' Minute
        ''' </summary>
        Public Property Minute() As String
            Get
                Return myMinute
            End Get
            Set(ByVal value As String)
                myMinute = value
            End Set
        End Property
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        Public Function Copy() As CDateAndTimeZone
            Dim objCopy As New CDateAndTimeZone()
            With objCopy
                .Hour = Hour
                .Minute = Minute
            End With
            Return objCopy
        End Function
        ''' <summary>
        ''' Check Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        Public Overloads Function Equals(ByVal objInfo As CDateAndTimeZone) As Boolean
            With objInfo
                ' This is an ordinal text match, so an hour of "+09" does not equal "9". objInfo
                ' must not be Nothing.
                If Not Hour.Equals(.Hour) Then Return False
                If Not Minute.Equals(.Minute) Then Return False
            End With
            Return True
        End Function
    End Class

End Namespace
