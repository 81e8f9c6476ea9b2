Option Explicit On 

Namespace AdminSetting.Network.Parameter
''' <summary>
''' EapTtlsèÓïÒ
''' </summary>

    Public Class CEapTtls

        ''' <summary>
        ''' UserID and Protocol start as empty strings, not Nothing, so Copy and Equals work on a
        ''' new record.
        ''' </summary>
        Private myUserID As String = String.Empty   'EapTtlsÉÜÅ[ÉUIDê›íË
        ''' <summary>
        ''' The setter does not check Protocol against the PROTOCOL_ constants. Their case is mixed,
        ''' as in "Mschapv2".
        ''' </summary>
        Private myProtocol As String = String.Empty ' EapTtlsï‚ássàÛèÿÉvÉçÉgÉRÉãê›íË(PAP/MSCHAP/MSCHAPV2)
        Public Const PROTOCOL_PAP As String = "Pap"
        Public Const PROTOCOL_MSCHAP As String = "Mschap"
        Public Const PROTOCOL_MSCHAPV2 As String = "Mschapv2"

        'ÉvÉçÉpÉeÉB

        '''<summary>EapTtlsÉÜÅ[ÉUIDê›íË</summary>
        Public Property UserID() As String
            Get
                Return myUserID
            End Get
            Set(ByVal Value As String)
                myUserID = Value
            End Set
        End Property

        ''' <summary>EapTtlsï‚ássàÛèÿÉvÉçÉgÉRÉãê›íË(PAP/MSCHAP/MSCHAPV2)</summary>
        Public Property Protocol() As String
            Get
                Return myProtocol
            End Get
            Set(ByVal Value As String)
                myProtocol = Value
            End Set
        End Property

        ''' <summary>
        ''' ÉRÉìÉXÉgÉâÉNÉ^
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' ÉfÅ[É^ÉRÉsÅ[
        ''' </summary>
        ''' <returns>ÉRÉsÅ[Ç≥ÇÍÇΩÉIÉuÉWÉFÉNÉgÇï‘Ç∑</returns>
        Public Function Copy() As CEapTtls
            ' Strings are immutable, so the copy and the source can be changed separately even
            ' though they share the string values.
            Dim objInfo As New CEapTtls

            With objInfo
                .UserID = UserID
                .Protocol = Protocol
            End With

            Return objInfo

        End Function

        ''' <summary><para>ÉfÅ[É^ÇÃîÕàÕÇìØàÍÇ∆ÇÍÇÈÇ©</para></summary>
        ''' <returns><para>ìØàÍÇ‚ÇÈÇ»ÇÁ True</para></returns>
        Public Function Equals(ByVal objInfo As CEapTtls) As Boolean
            ' objInfo must not be Nothing, and no field on either side may be Nothing, or a
            ' NullReferenceException is thrown. The comparison is ordinal, so "pap" does not match
            ' PROTOCOL_PAP.
            With objInfo

                If UserID.Equals(.UserID) = False Then Return False
                If Protocol.Equals(.Protocol) = False Then Return False

            End With

            Return True
        End Function

    End Class

End Namespace
