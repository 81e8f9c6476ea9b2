' Keeps a device's user-authentication entry capacity as text, one value for the main network and
' one for the VLAN, each defaulting to "0". Copy gives a separate instance, and Equals tests
' MaxEntry against another instance's.
Namespace UserAuth
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.UserAuth")> _
Public Class CAuthCapability

    Private myMaxEntry As String = "0"
    Public Property MaxEntry() As String
        Get
            Return myMaxEntry
        End Get
        Set(ByVal Value As String)
            myMaxEntry = Value
        End Set
    End Property

    ''' <summary>The capacity on the device's second (VLAN) network, as text like MaxEntry.</summary>
    Public Property MaxEntryVLAN() As String = "0"

    Public Function Copy() As CAuthCapability
        Dim [myClass] As CAuthCapability

        [myClass] = New CAuthCapability
        With [myClass]
            .MaxEntry = Me.MaxEntry
            .MaxEntryVLAN = Me.MaxEntryVLAN
        End With
        Copy = [myClass]

    End Function

    '自身というか呼び出し元と、objInfoを比較する
    Public Function Equals(ByVal objInfo As CAuthCapability) As Boolean

        With objInfo
            ' Ordinal string comparison, so "10" and "010" differ; a Nothing objInfo throws here.
            If MaxEntry.Equals(.MaxEntry) = False Then
                Equals = False
                Exit Function
            End If
        End With

        Equals = True

    End Function

End Class
End Namespace
