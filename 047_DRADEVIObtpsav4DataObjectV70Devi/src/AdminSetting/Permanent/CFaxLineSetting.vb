' Wraps a fax line network setting so the line settings can be copied and compared as one unit.
' Both operations are handed to the child.
Namespace AdminSetting.Permanent

    Public Class CFaxLineSetting

        ''' <summary>
        ''' Created with New, so the child starts in "Number" mode through its own constructor.
        ''' </summary>
        Private myNetworkSetting As New CFaxLineNetworkSetting
        Public Property NetworkSetting() As CFaxLineNetworkSetting
            Get
                Return Me.myNetworkSetting
            End Get
            Set(ByVal value As CFaxLineNetworkSetting)
                Me.myNetworkSetting = value
            End Set
        End Property

        Public Function Copy() As CFaxLineSetting
            Dim objWkCFaxLineSetting As New CFaxLineSetting
            ' The child's Copy builds a new CFaxLineNetworkSetting, so the two line settings do
            ' not share a network object.
            objWkCFaxLineSetting.NetworkSetting = Me.NetworkSetting.Copy
            Return objWkCFaxLineSetting
        End Function

        Public Overloads Function Equals(ByVal objInfo As CFaxLineSetting) As Boolean

            With objInfo
                If Not Me.NetworkSetting.Equals(.NetworkSetting) Then Return False
                Return True
            End With

        End Function

    End Class
End Namespace
