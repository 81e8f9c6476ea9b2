' Holds e-mail delivery settings as four strings, with defaults applied by SetDefault at
' construction, a field-by-field Equals and two copy routes.
Namespace ABU.Data.Info.Parameter
#Region "[ CEmail ] ---------------------"
    Public Class CEmail
        Public Address As String
        Public TxSize As String
        Public TxQuality As String
        Public EnCoding As String
        Sub New()
            SetDefault()
        End Sub

        ''' <summary>
        ''' Only Address starts empty; size, quality and encoding start at "A4", "600dpi" and "MH",
        ''' so a fresh instance differs from one whose fields are all blank.
        ''' </summary>
        Public Sub SetDefault()
            Me.Address = ""
            Me.TxSize = "A4"
            Me.TxQuality = "600dpi"
            Me.EnCoding = "MH"
        End Sub

        ''' <summary>
        ''' Nothing and "" compare equal under VB &lt;&gt;, and a Nothing argument throws
        ''' NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal oEmail As CEmail) As Boolean
            With oEmail
                If Me.Address <> .Address Then
                    Return False
                End If
                If Me.TxSize <> .TxSize Then
                    Return False
                End If
                If Me.TxQuality <> .TxQuality Then
                    Return False
                End If
                If Me.EnCoding <> .EnCoding Then
                    Return False
                End If

            End With

            Return True
        End Function

        ''' <summary>
        ''' The new instance already holds defaults from its constructor, and all four are
        ''' overwritten here, so the result matches this instance exactly.
        ''' </summary>
        Public Function Copy() As CEmail
            Dim oChildInfo As New CEmail

            With oChildInfo
                .Address = Me.Address
                .TxSize = Me.TxSize
                .TxQuality = Me.TxQuality
                .EnCoding = Me.EnCoding
            End With

            Return oChildInfo
        End Function

        Public Function CopyToObject(ByRef oEmail As CEmail) As CEmail
            With oEmail
                .Address = Me.Address
                .TxSize = Me.TxSize
                .TxQuality = Me.TxQuality
                .EnCoding = Me.EnCoding
            End With

            Return oEmail
        End Function
    End Class
#End Region
End Namespace
