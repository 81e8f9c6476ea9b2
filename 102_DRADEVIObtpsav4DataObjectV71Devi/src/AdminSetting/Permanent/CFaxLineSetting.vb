' Wraps the fax line network setting in a container that copies and compares it by delegating to
' that setting's own Copy and Equals.
Namespace AdminSetting.Permanent
    Public Class CFaxLineSetting

#Region " Public Member Variables "

        Private myNetworkSetting As CFaxLineNetworkSetting

#End Region

#Region "Public Members Functions"

        Public Sub New()
            ' Created in the constructor because Copy and Equals dereference it without a Nothing
            ' check. Through CFaxLineNetworkSetting's constructor it starts in "Number" mode.
            Me.myNetworkSetting = New CFaxLineNetworkSetting
        End Sub

        Public Function Copy() As CFaxLineSetting
            Dim objCopy As New CFaxLineSetting
            objCopy.NetworkSetting = Me.NetworkSetting.Copy
            Return objCopy
        End Function

        ''' <summary>
        ''' The result is exactly the network setting's case-sensitive comparison of its signal
        ''' detection mode text.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CFaxLineSetting) As Boolean

            With objInfo
                If Not Me.NetworkSetting.Equals(.NetworkSetting) Then Return False
            End With

            Return True
        End Function

#End Region

#Region "Public Property "

        Public Property NetworkSetting() As CFaxLineNetworkSetting
            Get
                Return Me.myNetworkSetting
            End Get
            Set(ByVal value As CFaxLineNetworkSetting)
                Me.myNetworkSetting = value
            End Set
        End Property

#End Region

    End Class
End Namespace
