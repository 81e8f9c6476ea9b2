' Holds six string settings for one entry (host, encoding, file type, file path, login name and
' login password) with defaults set at construction, a field-by-field Equals and copying into a
' new or an existing instance. Copy and CopyToObject repeat the same six assignments, so a field
' added to the class needs adding to both and to Equals.
Namespace ABU.Data.Info.Parameter
#Region "[ CPCSMB ] ---------------------"
    Public Class CPCSMB
        Public IP_HostName As String
        Public EnCoding As String
        Public FileType As String
        Public FilePath As String
        Public LoginName As String
        Public LoginPassWord As String

        Sub New()
            SetDefault()
        End Sub

        ''' <summary>
        ''' Only EnCoding and FileType get non-empty defaults, "MH" and "PDF", matching CEmailToPC;
        ''' host, path and login fields start empty.
        ''' </summary>
        Public Sub SetDefault()
            Me.IP_HostName = ""
            Me.EnCoding = "MH"
            Me.FileType = "PDF"
            Me.FilePath = ""
            Me.LoginName = ""
            Me.LoginPassWord = ""
        End Sub

        ''' <summary>
        ''' All six fields must match, login password included; the first difference returns False,
        ''' Nothing and "" compare equal, and a Nothing argument throws NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal oPCSMB As CPCSMB) As Boolean
            With oPCSMB
                If Me.IP_HostName <> .IP_HostName Then
                    Return False
                End If
                If Me.EnCoding <> .EnCoding Then
                    Return False
                End If
                If Me.FileType <> .FileType Then
                    Return False
                End If
                If Me.FilePath <> .FilePath Then
                    Return False
                End If
                If Me.LoginName <> .LoginName Then
                    Return False
                End If
                If Me.LoginPassWord <> .LoginPassWord Then
                    Return False
                End If

            End With

            Return True
        End Function

        Public Function Copy() As CPCSMB
            Dim oChildInfo As New CPCSMB

            With oChildInfo
                .IP_HostName = Me.IP_HostName
                .EnCoding = Me.EnCoding
                .FileType = Me.FileType
                .FilePath = Me.FilePath
                .LoginName = Me.LoginName
                .LoginPassWord = Me.LoginPassWord
            End With

            Return oChildInfo
        End Function

        ''' <summary>
        ''' Overwrites the given instance in place and returns it; it must not be Nothing, and the
        ''' ByRef parameter is never reassigned.
        ''' </summary>
        Public Function CopyToObject(ByRef oPCSMB As CPCSMB) As CPCSMB
            With oPCSMB
                .IP_HostName = Me.IP_HostName
                .EnCoding = Me.EnCoding
                .FileType = Me.FileType
                .FilePath = Me.FilePath
                .LoginName = Me.LoginName
                .LoginPassWord = Me.LoginPassWord
            End With

            Return oPCSMB
        End Function
    End Class
#End Region
End Namespace
