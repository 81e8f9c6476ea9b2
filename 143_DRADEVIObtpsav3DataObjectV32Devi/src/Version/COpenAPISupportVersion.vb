' Describes one supported OpenAPI version entry as an implementation version and a protocol
' version, and is the element type held by COpenAPISupportVersionList. The constructor creates
' both parts, so neither is Nothing on a new object. Copy and Equals pass each part to that part's
' own Copy and Equals.
Imports System.Xml.Serialization

Namespace Version

    ''' <summary>
    ''' OpenAPIƒT[ƒr[ƒXƒo[ƒWƒ‡ƒ“î•ñ“à‹Lqî•ñ
    ''' v3.2 ‘Î‰ž
    ''' </summary>
    <XmlType([Namespace]:="DataObjectV32.Device.Version")> _
    Public Class COpenAPISupportVersion

        ''' <summary>
        ''' ŽÀ‘•ãƒo[ƒWƒ‡ƒ“
        ''' </summary>
        Dim myImplementVersion As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CCommonImplementVersion
        ''' <summary>
        ''' ŽÀ‘•ãƒo[ƒWƒ‡ƒ“
        ''' </summary>
        Public Property ImplementVersion() As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CCommonImplementVersion
            Get
                Return Me.myImplementVersion
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CCommonImplementVersion)
                Me.myImplementVersion = value
            End Set
        End Property

        ''' <summary>
        ''' ƒvƒƒgƒRƒ‹ƒo[ƒWƒ‡ƒ“
        ''' </summary>
        Dim myProtocolVersion As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CCommonVersion
        ''' <summary>
        ''' ƒvƒƒgƒRƒ‹ƒo[ƒWƒ‡ƒ“
        ''' </summary>
        Public Property ProtocolVersion() As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CCommonVersion
            Get
                Return Me.myProtocolVersion
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CCommonVersion)
                Me.myProtocolVersion = value
            End Set
        End Property


        ''' <summary>
        ''' ƒRƒ“ƒXƒgƒ‰ƒNƒ^
        ''' </summary>
        Public Sub New()
            Me.myImplementVersion = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CCommonImplementVersion
            Me.myProtocolVersion = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CCommonVersion
        End Sub

        ''' <summary>
        ''' ‘ã“ü
        ''' </summary>
        Public Function Copy() As COpenAPISupportVersion
            Dim wkValue As New COpenAPISupportVersion
            With wkValue
                ' Each part gets the result of its own Copy, replacing the parts the constructor
                ' made. The list's Copy relies on this method to duplicate every entry.
                .ImplementVersion = Me.ImplementVersion.Copy
                .ProtocolVersion = Me.ProtocolVersion.Copy
            End With
            Return wkValue
        End Function

        ''' <summary>
        ''' ‘ÎÛƒIƒuƒWƒFƒNƒg‚Æ“ñ“I”äŠr
        ''' </summary>
        ''' <param name="objInfo">”äŠr‘ÎÛ</param>
        ''' <returns>“¯“™’l(True=“¯“™)</returns>
        Public Overloads Function Equals(ByVal objInfo As COpenAPISupportVersion) As Boolean
            Dim wkInfo As COpenAPISupportVersion
            wkInfo = objInfo
            ' ImplementVersion is compared before ProtocolVersion, and the first mismatch returns
            ' False. The list's Equals calls this for each position, and the argument is expected
            ' to be non-Nothing.
            If Me.ImplementVersion.Equals(wkInfo.ImplementVersion) = False Then
                Return False
            End If
            If Me.ProtocolVersion.Equals(wkInfo.ProtocolVersion) = False Then
                Return False
            End If
            wkInfo = Nothing

            ' Reached only when both parts report equal.
            Return True
        End Function

    End Class

End Namespace
