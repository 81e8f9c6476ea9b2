Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' Colour send limit, as the converters see it: they take a user's or a track's ColorSend
    ''' (CUserColorSend, CTrackColorSend) under this one name and set IsSend.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV727.Device.UserAuth.Parameter")> _
    Public MustInherit Class CColorSend

        ''' <summary>Whether colour sending is allowed.</summary>
        <XmlIgnore()> _
        Public MustOverride Property IsSend() As Boolean

    End Class
End Namespace
