' Holds a print-on setting and a start and an end time, each time being a separate object copied
' and compared through its own Copy and Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common

Namespace AdminSetting.Permanent.Parameter
Public Class CNightTime

    Public Property PrintOn As String

    Public Property StartTime As CCommonTimeAccessValue
    Public Property EndTime As CCommonTimeAccessValue

    ''' <summary>
    ''' PrintOn starts empty and both times are created, so Copy and Equals never meet Nothing on a
    ''' fresh object.
    ''' </summary>
    Public Sub New()
        PrintOn = ""
        StartTime = New CCommonTimeAccessValue
        EndTime = New CCommonTimeAccessValue
    End Sub
    Public Function Copy() As CNightTime
        Dim target As New CNightTime
        With target
            .PrintOn = Me.PrintOn
            .StartTime = Me.StartTime.Copy
            .EndTime = Me.EndTime.Copy
        End With
        Return target
    End Function
    ''' <summary>
    ''' PrintOn is compared ordinally, then StartTime, then EndTime, stopping at the first
    ''' difference; objInfo must not be Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CNightTime) As Boolean
        With objInfo
            If Not Me.PrintOn.Equals(.PrintOn) Then
                Return False
            End If
            If Not Me.StartTime.Equals(.StartTime) Then
                Return False
            End If
            If Not Me.EndTime.Equals(.EndTime) Then
                Return False
            End If

        End With
        Return True
    End Function
End Class
End Namespace
