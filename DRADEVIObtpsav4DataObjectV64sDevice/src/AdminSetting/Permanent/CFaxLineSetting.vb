' Holds one network setting object for a fax line and passes copy and comparison work down to it.
Namespace AdminSetting.Permanent
    Public Class CFaxLineSetting
        Private myNetworkSetting As CFaxLineNetworkSetting
        Public Property NetworkSetting() As CFaxLineNetworkSetting
            Get
                Return Me.myNetworkSetting
            End Get
            Set(ByVal value As CFaxLineNetworkSetting)
                Me.myNetworkSetting = value
            End Set
        End Property

        Public Sub New()
            ' Created eagerly, because Copy and Equals use the network setting without a Nothing
            ' check.
            myNetworkSetting = New CFaxLineNetworkSetting
        End Sub


        Public Function Copy() As CFaxLineSetting
            Dim ret As New CFaxLineSetting

            With ret
                ' A copy made through the network setting's own Copy replaces the default the
                ' constructor put on ret.
                .NetworkSetting = Me.NetworkSetting.Copy
                Return ret
            End With
        End Function

        Public Overloads Function Equals(ByVal objInfo As CFaxLineSetting) As Boolean
            Dim target As CFaxLineSetting
            target = objInfo
            If Not Me.NetworkSetting.Equals(target.NetworkSetting) Then Return False
            Return True

        End Function
       
    End Class
End Namespace
