' Wraps a CFaxLineNetworkSetting created with each instance; Copy and Equals pass straight through
' to that object's own Copy and Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent

    Public Class CFaxLineSetting

        Private myNetworkSetting As CFaxLineNetworkSetting = New CFaxLineNetworkSetting()
        Public Property NetworkSetting() As CFaxLineNetworkSetting
            Get
                Return myNetworkSetting
            End Get
            Set(ByVal Value As CFaxLineNetworkSetting)
                myNetworkSetting = Value
            End Set
        End Property


        Public Sub New()

        End Sub

        Public Function Copy() As CFaxLineSetting
            Dim getCls As New CFaxLineSetting
            With getCls
                ' The default object made by New is replaced by whatever NetworkSetting.Copy
                ' returns.
                .NetworkSetting = Me.NetworkSetting.Copy
            End With
            Return getCls
        End Function

        Public Overloads Function Equals(ByVal objInfo As CFaxLineSetting) As Boolean

            With objInfo
                ' Resolves to the typed overload of CFaxLineNetworkSetting.Equals, since the
                ' argument is statically of that type; a Nothing objInfo raises
                ' NullReferenceException.
                If Me.NetworkSetting.Equals(.NetworkSetting) = False Then
                    Return False
                End If

                Return True
            End With
        End Function

    End Class

End Namespace
