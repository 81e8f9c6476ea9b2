' Holds one On/Off switch for automatic LDAP search as the serialized string Enable, with a
' Boolean IsEnable view kept out of the XML. The constructor starts it Off, and Copy and Equals
' work on the string. The IsEnable getter first rewrites an empty or Nothing value to "Off".
Option Explicit On


Namespace AdminSetting.Network.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
    Public Class CAutoLdapSearch
        Private myEnable As String

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        Public Property Enable As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        Public Sub New()
            Me.myEnable = COMMON_OFF
        End Sub


        Public Function Copy() As CAutoLdapSearch
            Dim ItemCopy As New CAutoLdapSearch
            With ItemCopy
                .Enable = Me.Enable
            End With
            Return ItemCopy
        End Function

        Public Function Equals(ByVal objInfo As CAutoLdapSearch) As Boolean
            With objInfo
                ' Ordinal comparison. This instance's Enable must be non-Nothing; the argument's
                ' may be Nothing, which gives False.
                If Not Me.Enable.Equals(.Enable) Then Return False
            End With
            Return True
        End Function

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable As Boolean
            Get
                ' Writing "Off" back means a later Equals sees "Off" rather than an empty value.
                ' Any text other than exactly "On" reads as False.
                If String.IsNullOrEmpty(Me.myEnable) Then Me.myEnable = COMMON_OFF
                If Me.myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                If value Then
                    Me.myEnable = COMMON_ON
                Else
                    Me.myEnable = COMMON_OFF
                End If
            End Set
        End Property

    End Class

End Namespace
