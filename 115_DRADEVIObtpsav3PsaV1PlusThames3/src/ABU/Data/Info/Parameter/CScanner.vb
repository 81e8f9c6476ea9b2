' Holds four scanner settings as strings. The constructor applies defaults, Copy and CopyToObject
' copy all four fields, and Equals compares all four, returning False at the first difference.
Option Explicit On 
Option Strict On

Namespace ABU.Data.Info.Parameter
    Public Class CScanner

#Region "==== Member ===="

        Public IP_HostName As String
        Public EnCoding As String
        Public FileType As String
        Public PortNumber As String

#End Region

#Region "==== Constructor ===="
        Public Sub New()
            Me.SetDefault()
        End Sub
#End Region

#Region "==== Default ===="
        Public Sub SetDefault()
            Me.IP_HostName = ""
            Me.EnCoding = "MH"
            Me.FileType = "PDF"
            ' 25.ToString turns the integer into the string "25", so PortNumber is stored and
            ' compared as text like the other fields.
            Me.PortNumber = 25.ToString
        End Sub
#End Region

#Region "==== Function ===="
        Public Function Equals(ByVal oScanner As CScanner) As Boolean
            With oScanner
                ' The tests are chained through empty branches. Return True is reached only when
                ' no field differs; otherwise control leaves the block to Return False.
                If Me.IP_HostName <> .IP_HostName Then
                ElseIf Me.EnCoding <> .EnCoding Then
                ElseIf Me.FileType <> .FileType Then
                ElseIf Me.PortNumber <> .PortNumber Then
                Else
                    Return True
                End If
            End With
            Return False
        End Function
        Public Function Copy() As CScanner
            ' The assignments here repeat those in CopyToObject rather than calling it, so a new
            ' field must be added to both.
            Dim Result As New CScanner
            With Result
                .IP_HostName = Me.IP_HostName
                .EnCoding = Me.EnCoding
                .FileType = Me.FileType
                .PortNumber = Me.PortNumber
            End With
            Return Result
        End Function
        Public Function CopyToObject(ByRef oScanner As CScanner) As CScanner
            With oScanner
                .IP_HostName = Me.IP_HostName
                .EnCoding = Me.EnCoding
                .FileType = Me.FileType
                .PortNumber = Me.PortNumber
            End With
            Return oScanner
        End Function
#End Region

    End Class

End Namespace
