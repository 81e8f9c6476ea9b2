' Holds the settings for one relay entry (phone, transmit size, quality, encoding and relay
' number) as strings, with defaults set at construction, a field-by-field Equals and copying into
' a new or an existing instance.
Namespace ABU.Data.Info.Parameter
#Region "[ CIPRelay ] ---------------------"
    Public Class CIPRelay
        Public Phone As String
        Public TxSize As String
        Public TxQuality As String
        Public EnCoding As String
        Public RelayNo As String
        Sub New()
            SetDefault()
        End Sub

        ''' <summary>
        ''' Phone and RelayNo start empty; size, quality and encoding start at "A4", "600dpi" and
        ''' "MH", the same defaults CEmail and CLanFax use.
        ''' </summary>
        Public Sub SetDefault()
            Me.Phone = ""
            Me.TxSize = "A4"
            Me.TxQuality = "600dpi"
            Me.EnCoding = "MH"
            Me.RelayNo = ""
        End Sub

        ''' <summary>
        ''' All five fields must match; comparison stops at the first difference, treats Nothing and
        ''' "" as equal, and throws NullReferenceException for a Nothing argument.
        ''' </summary>
        Public Function Equals(ByVal oIPRelay As CIPRelay) As Boolean
            With oIPRelay
                If Me.Phone <> .Phone Then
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
                If Me.RelayNo <> .RelayNo Then
                    Return False
                End If

            End With

            Return True
        End Function

        Public Function Copy() As CIPRelay
            Dim oChildInfo As New CIPRelay

            With oChildInfo
                .Phone = Me.Phone
                .TxSize = Me.TxSize
                .TxQuality = Me.TxQuality
                .EnCoding = Me.EnCoding
                .RelayNo = Me.RelayNo
            End With

            Return oChildInfo
        End Function

        ''' <summary>
        ''' Fills the caller's existing instance and returns that same object; it must not be
        ''' Nothing.
        ''' </summary>
        Public Function CopyToObject(ByRef oIPRelay As CIPRelay) As CIPRelay
            With oIPRelay
                .Phone = Me.Phone
                .TxSize = Me.TxSize
                .TxQuality = Me.TxQuality
                .EnCoding = Me.EnCoding
                .RelayNo = Me.RelayNo
            End With

            Return oIPRelay
        End Function
    End Class
#End Region
End Namespace
