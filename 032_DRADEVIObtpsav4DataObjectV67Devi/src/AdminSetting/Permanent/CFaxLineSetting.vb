Namespace AdminSetting.Permanent
    ''' <summary>
    ''' Fax line settings. It currently holds only the network settings.
    ''' </summary>
    Public Class CFaxLineSetting


#Region "Properties"
        Public Property NetworkSetting() As CFaxLineNetworkSetting
#End Region

#Region "Constructor"
        Public Sub New()
            ' Created here so Copy and Equals never meet a Nothing member.
            NetworkSetting = New CFaxLineNetworkSetting
        End Sub
#End Region

#Region "Operations"
        ''' <summary>
        ''' Copy this instance of Object.
        ''' </summary>
        Public Function Copy() As CFaxLineSetting
            Dim cln As New CFaxLineSetting
            With cln
                ' The clone gets its own network settings object, not a shared reference.
                .NetworkSetting = Me.NetworkSetting.Copy
            End With
            Return cln
        End Function

        ''' <summary>
        ''' Verify a given Object to this instance of Object.
        ''' </summary>
        ''' <param name="objInfo">A given Object to be verified.</param>
        Public Function Equals(ByVal objInfo As CFaxLineSetting) As Boolean
            ' objInfo must not be Nothing.
            With objInfo
                If Me.NetworkSetting.Equals(.NetworkSetting) = False Then Return False
            End With
            Return True
        End Function
#End Region
    End Class
End Namespace
