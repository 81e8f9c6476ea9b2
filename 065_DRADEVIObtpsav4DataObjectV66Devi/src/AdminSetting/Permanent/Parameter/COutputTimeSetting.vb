Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' OutputTime Setting Class for parameter of permanent value
    ''' </summary>
    ''' <remarks></remarks>
    Public Class COutputTimeSetting

        ''' <summary>
        ''' Hour and Minute are text, and nothing here checks their range.
        ''' </summary>
        Private myHour As String
        ''' <summary>Set/Get Hour</summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property Hour() As String
            Get
                Return Me.myHour
            End Get
            Set(ByVal value As String)
                Me.myHour = value
            End Set
        End Property

        Private myMinute As String
        ''' <summary>Set/Get Minute</summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property Minute() As String
            Get
                Return Me.myMinute
            End Get
            Set(ByVal value As String)
                Me.myMinute = value
            End Set
        End Property

        ''' <summary>
        ''' constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Both start as "0" rather than Nothing, so Equals works on a new object.
            Me.myHour = "0" 'suppose zero is default value
            Me.myMinute = "0" 'suppose zero is default value
        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns>COutputTimeSetting</returns>
        ''' <remarks></remarks>
        Public Function Copy() As COutputTimeSetting
            Dim obj As New COutputTimeSetting
            With obj
                .Hour = Me.Hour
                .Minute = Me.Minute
            End With
            Return obj
        End Function

        ''' <summary>
        ''' compare
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>boolean</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As COutputTimeSetting) As Boolean
            ' Comparison is on text, not time, so Hour "9" and "09" are unequal. objInfo must not
            ' be Nothing.
            With objInfo
                If Me.Hour.Equals(.Hour) = False Then
                    Return False
                End If
                If Me.Minute.Equals(.Minute) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
