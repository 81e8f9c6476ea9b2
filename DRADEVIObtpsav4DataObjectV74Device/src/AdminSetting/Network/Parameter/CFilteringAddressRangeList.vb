' Typed list of CFilteringAddressRange items on top of CollectionBase; the item accessor, Add,
' IndexOf, Insert, Remove and Contains cast and forward to the inner List. It serves as the
' address range list of the IPv6 admission and rejection settings. Its Copy and Equals carry the
' value semantics of the item class up to whole lists and keep item order.
Option Explicit On 

Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>CFilteringAddressRangeÉäÉXÉg</summary>
    <XmlTypeAttribute(TypeName:="FilteringAddressRangeList")> _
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
                ' The cast holds because the typed Add, Insert and setter only accept
                ' CFilteringAddressRange. An index outside 0 to Count - 1 throws
                ' ArgumentOutOfRangeException from the inner list.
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
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' Matching goes through each item's Object.Equals, as ArrayList defines it, not through
        ''' the typed CFilteringAddressRange.Equals.
        ''' </summary>
        Public Function IndexOf(ByVal value As CFilteringAddressRange) _
                                                    As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, _
                                     ByVal value As CFilteringAddressRange)
            List.Insert(index, value)
        End Sub


        Public Sub Remove(ByVal value As CFilteringAddressRange)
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
            ' Each item is cloned with CFilteringAddressRange.Copy, so a list of 3 ranges yields a
            ' new list of 3 new range objects in the same order, sharing none with this one.
            Dim objinfo As New CFilteringAddressRangeList

            For index As Integer = 0 To Me.Count - 1
                objinfo.Add(Item(index).Copy)
            Next

            Return objinfo
        End Function

        ''' <summary>
        ''' Nothing or a different count gives False at once. Otherwise items are compared position
        ''' by position, so equal ranges in a different order make the lists unequal, and a Nothing
        ''' item in objinfo throws.
        ''' </summary>
        Public Function Equals(ByVal objinfo As CFilteringAddressRangeList) As Boolean

            If objinfo Is Nothing Then
                Return False
            End If

            If objinfo.Count <> Me.Count Then
                Return False
            End If

            For index As Integer = 0 To Me.Count - 1
                If objinfo.Item(index).Equals(Me.Item(index)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

    End Class

End Namespace
