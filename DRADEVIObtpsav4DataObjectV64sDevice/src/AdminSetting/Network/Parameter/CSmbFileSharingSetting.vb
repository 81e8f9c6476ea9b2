' Wraps the SMB file-sharing switch as On/Off text, with a Boolean view for code. The text form is
' what gets serialized and what Copy and Equals use. IsSmbFileSharing translates between the two
' forms.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(Namespace:="DataObjectV64s.Device.AdminSetting.Network.Parameter")> _
    Public Class CSmbFileSharingSetting

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Defaults to On, so a new instance has sharing enabled until it is changed.
        ''' </summary>
        Private mySmbFileSharing As String = COMMON_ON

        Public Property SmbFileSharing() As String
            Get
                Return mySmbFileSharing
            End Get
            Set(ByVal Value As String)
                mySmbFileSharing = Value
            End Set
        End Property

        Public Function Copy() As CSmbFileSharingSetting
            Dim objInfo As New CSmbFileSharingSetting()
            With objInfo
                .SmbFileSharing = SmbFileSharing
            End With
            Return objInfo
        End Function

        Public Function Equals(ByVal objInfo As CSmbFileSharingSetting) As Boolean
            With objInfo
                If Not SmbFileSharing.Equals(.SmbFileSharing) Then Return False
            End With
            Return True
        End Function

        <XmlIgnore()> _
        Public Property IsSmbFileSharing() As Boolean
            Get
                ' A Nothing or empty value is rewritten to Off in the field itself. Reading this
                ' property therefore changes what SmbFileSharing later returns and what is
                ' serialized.
                If mySmbFileSharing = Nothing OrElse mySmbFileSharing.Length = 0 Then mySmbFileSharing = COMMON_OFF

                ' Only the exact text On counts as True. Values such as on or True read as False.
                If mySmbFileSharing.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    mySmbFileSharing = COMMON_ON
                Else
                    mySmbFileSharing = COMMON_OFF
                End If
            End Set
        End Property

    End Class

End Namespace
