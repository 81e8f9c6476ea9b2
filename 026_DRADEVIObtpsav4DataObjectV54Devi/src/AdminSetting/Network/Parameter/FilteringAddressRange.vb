Option Explicit On 

Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    ''' <summary>
    ''' Ipv4ÉAÉhÉåÉXêßå‰ññïîÇÃÉAÉhÉåÉXîÕàÕèÓïÒ
    ''' </summary>
    <XmlTypeAttribute(TypeName:="AddressRange")> _
    Public Class CFilteringAddressRange

        '=========================================================
        ' ÉvÉçÉpÉeÉB
        '=========================================================
        Private myIndex As String = String.Empty
        ''' <summary>
        ''' Index and both addresses, including myIndex above, are kept as text. Nothing here parses
        ''' them or checks that the start address comes before the end address.
        ''' </summary>
        Private myStartAddress As String = String.Empty
        Private myEndAddress As String = String.Empty
        ''' <summary>
        ''' ClearRange writes this value, while a new range starts with empty strings. A cleared
        ''' range is therefore not Equal to a new one.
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

        ''' <summary>
        ''' Only the two addresses are reset. Index keeps its value, so Equals still compares it.
        ''' </summary>
        Public Sub ClearRange()
            Me.myStartAddress = INITIAL_RANGE
            Me.myEndAddress = INITIAL_RANGE
        End Sub
    End Class

    ''' <summary>CFilteringAddressRangeÉäÉXÉg</summary>
    <XmlTypeAttribute(TypeName:="AddressRangeList")> _
    Public Class CFilteringAddressRangeList
        Inherits CollectionBase

        '*--------------------------------------------------------------*
        '* ÉRÉìÉXÉgÉâÉNÉ^                                               *
        '*--------------------------------------------------------------*
        Public Sub New()
        End Sub

        '*--------------------------------------------------------------*
        '* ÉCÉìÉfÉbÉNÉX                                                 *
        '*--------------------------------------------------------------*
        Public Default Property Item(ByVal index As Integer) As CFilteringAddressRange
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return CType(List.Item(index), CFilteringAddressRange)
            End Get
            Set(ByVal Value As CFilteringAddressRange)
                List.Item(index) = Value
            End Set
        End Property

        '*--------------------------------------------------------------*
        '* ÉÅÉ\ÉbÉh                                                     *
        '*--------------------------------------------------------------*
        Public Function Add(ByVal value As CFilteringAddressRange) _
                                        As Integer
            ' CollectionBase validation rejects Nothing with ArgumentNullException. The list
            ' therefore never holds Nothing, and Copy never calls Copy on Nothing.
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CFilteringAddressRange) _
                                                    As Integer
            ' IndexOf, Contains and Remove match by reference through Object.Equals, not through
            ' the typed Equals. A field-for-field copy of an entry is not found.
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, _
                                     ByVal value As CFilteringAddressRange)
            List.Insert(index, value)
        End Sub


        Public Sub Remove(ByVal value As CFilteringAddressRange)
            ' CollectionBase throws ArgumentException when the value is not in the list.
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CFilteringAddressRange) _
                                          As Boolean
            Return List.Contains(value)
        End Function

        '*--------------------------------------------------------------*
        '*  ÉfÅ[É^ÇÃÉRÉsÅ[ÇèÄîıÇ∑ÇÈ                                   *
        '*  ÅĕCFilteringAddressRangeÉäÉXÉgÇ…Ç®ÇØÇÈÅAÉNÉâÉXÇ‹Ç≈         *
        '*  ÉfÅ[É^ÉRÉsÅ[Ç√ÇÒÇ¢ÇçsÇ§ÅB                                      *
        '*--------------------------------------------------------------*
        Public Function Copy() As CFilteringAddressRangeList
            Dim objinfo As New CFilteringAddressRangeList

            ' Each entry is copied through its own Copy, so changing an entry in the new list does
            ' not change this list.
            For index As Integer = 0 To Me.Count - 1
                objinfo.Add(Item(index).Copy)
            Next

            Return objinfo
        End Function

        Public Function Equals(ByVal objinfo As CFilteringAddressRangeList) As Boolean

            ' A Nothing list gives False here, while the entry Equals would throw on Nothing.
            If objinfo Is Nothing Then
                Return False
            End If

            If objinfo.Count <> Me.Count Then
                Return False
            End If

            ' Entries are compared by position. The same ranges in a different order make the
            ' lists unequal.
            For index As Integer = 0 To Me.Count - 1
                If objinfo.Item(index).Equals(Me.Item(index)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

    End Class

End Namespace
