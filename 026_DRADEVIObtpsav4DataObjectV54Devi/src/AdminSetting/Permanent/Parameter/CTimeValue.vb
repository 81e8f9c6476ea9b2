Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter


    ''' <summary>
    ''' You can set the start time for Timer printing
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="Time")> _
    Public Class CTimeValue

        Private myHour As String

        Private myMinute As String

        ''' <summary>
        ''' Value of the time (hour) at which Add-on is started
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Hour() As String
            Get
                Return myHour
            End Get
            Set(ByVal value As String)
                ' A value that is not an integer, or lies outside 0-23, is ignored and the old
                ' hour is kept; no exception is raised. Stored text is normalized, so "07" is kept
                ' as "7".
                Dim tmpInt As Integer = 0
                If Not Integer.TryParse(value, tmpInt) Then
                    ' スルー
                ElseIf tmpInt < 0 OrElse tmpInt >= 24 Then
                    ' スルー
                Else
                    myHour = tmpInt.ToString()
                End If
            End Set
        End Property

        ''' <summary>
        ''' Value of the time (minutes) at which Add-on is started
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Minute() As String
            Get
                Return myMinute
            End Get
            Set(ByVal value As String)
                ' Same rule as Hour with the range 0-59, so "60" or "abc" leaves the minute
                ' unchanged.
                Dim tmpInt As Integer = 0
                If Not Integer.TryParse(value, tmpInt) Then
                    ' スルー
                ElseIf tmpInt < 0 OrElse tmpInt >= 60 Then
                    ' スルー
                Else
                    myMinute = tmpInt.ToString()
                End If
            End Set
        End Property

        ''' <summary>
        ''' Hour and Minute are never Nothing. They start at "0", and the setters store only parsed
        ''' numbers.
        ''' </summary>
        Public Sub New()
            myHour = "0"
            myMinute = "0"
        End Sub

        ''' <summary>
        ''' Goes through the validating setters. The values are already normalized, so the copy
        ''' holds the same text.
        ''' </summary>
        Public Function Copy() As CTimeValue
            Dim objNewInstance As New CTimeValue()
            With objNewInstance
                .Hour = Me.Hour
                .Minute = Me.Minute
            End With
            Return objNewInstance
        End Function

        ''' <summary>
        ''' Both sides are normalized, so a time set as "07" and "05" equals one set as "7" and "5".
        ''' objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTimeValue) As Boolean
            Dim objTarget As CTimeValue = objInfo
            If Not Me.Hour.Equals(objTarget.Hour) Then
                Return False
            End If
            If Not Me.Minute.Equals(objTarget.Minute) Then
                Return False
            End If
            objTarget = Nothing
            Return True
        End Function
    End Class

End Namespace
