' Holds e-mail-to-PC settings (address, encoding, file type) with defaults set at construction, a
' field-by-field Equals and copying into a new or an existing instance.
Namespace ABU.Data.Info.Parameter
#Region "[ CEmailToPC ] ---------------------"
    Public Class CEmailToPC
        Public Address As String
        Public EnCoding As String
        Public FileType As String
        Sub New()
            SetDefault()
        End Sub

        ''' <summary>
        ''' Address starts empty while EnCoding and FileType start at "MH" and "PDF".
        ''' </summary>
        Public Sub SetDefault()
            Me.Address = ""
            Me.EnCoding = "MH"
            Me.FileType = "PDF"
        End Sub

        ''' <summary>
        ''' Stops at the first differing field; Nothing and "" compare equal.
        ''' </summary>
        Public Function Equals(ByVal oEmailToPC As CEmailToPC) As Boolean
            With oEmailToPC
                If Me.Address <> .Address Then
                    Return False
                End If
                If Me.EnCoding <> .EnCoding Then
                    Return False
                End If
                If Me.FileType <> .FileType Then
                    Return False
                End If

            End With

            Return True
        End Function

        Public Function Copy() As CEmailToPC
            Dim oChildInfo As New CEmailToPC

            With oChildInfo
                .Address = Me.Address
                .EnCoding = Me.EnCoding
                .FileType = Me.FileType
            End With

            Return oChildInfo
        End Function

        ''' <summary>
        ''' Overwrites all three fields of the given instance and returns that same object; the
        ''' instance must not be Nothing, and the ByRef parameter is never reassigned.
        ''' </summary>
        Public Function CopyToObject(ByRef oEmailToPC As CEmailToPC) As CEmailToPC
            With oEmailToPC
                .Address = Me.Address
                .EnCoding = Me.EnCoding
                .FileType = Me.FileType
            End With

            Return oEmailToPC
        End Function
    End Class
#End Region
End Namespace
