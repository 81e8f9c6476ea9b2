Option Explicit On 

Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' Ipv4ÉAÉhÉåÉXêßå‰ññïîÇÃÉAÉhÉåÉXîÕàÕèÓïÒ
    ''' </summary>
    ' The XML type name differs from the element name (AddressRange, set where the lists are
    ' used): this namespace's CAddressRange, the packet filter's range, holds AddressRange.
    <XmlTypeAttribute(TypeName:="FilteringAddressRange")> _
    Public Class CFilteringAddressRange

        '=========================================================
        ' ÉvÉçÉpÉeÉB
        '=========================================================
        Private myIndex As String = String.Empty
        Private myStartAddress As String = String.Empty
        Private myEndAddress As String = String.Empty
        ''' <summary>
        ''' Value that ClearRange writes to both addresses; Index is never touched by it.
        ''' </summary>
        Private Const INITIAL_RANGE As String = "0.0.0.0"

        ''' <summary>ÉCÉìÉfÉbÉNÉXÉiÉìÉo[</summary>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        ''' <summary>ê›íË3ÉtÉBÉãÉ^ÉäÉìÉOäJénÉAÉhÉåÉXÇPÇSÅ^ÇPÇUÅ^ÇQÇS(IPv4)</summary>
        Public Property StartAddress() As String
            Get
                Return myStartAddress
            End Get
            Set(ByVal Value As String)
                myStartAddress = Value
            End Set
        End Property

        ''' <summary>ê›íË3ÉtÉBÉãÉ^ÉäÉìÉOèIóπÉAÉhÉåÉXÇPÇSÅ^ÇPÇUÅ^ÇQÇS(IPv4)</summary>
        Public Property EndAddress() As String
            Get
                Return myEndAddress
            End Get
            Set(ByVal Value As String)
                myEndAddress = Value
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
        Public Function Copy() As CFilteringAddressRange
            Dim objInfo As New CFilteringAddressRange

            With objInfo
                .Index = Index
                .StartAddress = StartAddress
                .EndAddress = EndAddress
            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' ÉfÅ[É^ÇÃîÕàÕÇìØàÍÇ∆ÇÍÇÈÇ©
        ''' </summary>
        ''' <returns>ìØàÍÇ‚ÇÈÇ»ÇÁ True</returns>
        Public Function Equals(ByVal objInfo As CFilteringAddressRange) As Boolean

            With CType(objInfo, CFilteringAddressRange)

                If Index.Equals(.Index) = False Then Return False
                If StartAddress.Equals(.StartAddress) = False Then Return False
                If EndAddress.Equals(.EndAddress) = False Then Return False
            End With

            Return True
        End Function

        Public Sub ClearRange()
            Me.myStartAddress = INITIAL_RANGE
            Me.myEndAddress = INITIAL_RANGE
        End Sub
    End Class

End Namespace
