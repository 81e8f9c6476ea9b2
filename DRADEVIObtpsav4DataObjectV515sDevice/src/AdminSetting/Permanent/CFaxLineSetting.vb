' Wraps a single fax line network setting and passes copy and comparison through to it. Copy
' creates a new wrapper and fills it from the child's own Copy. Equals returns the result of the
' child's own comparison.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' Faxè‘—FaxLineSæƒ…å ±
    ''' </summary>
    Public Class CFaxLineSetting

#Region "Member"
        ''' <summary>
        ''' The child is created with the object, so NetworkSetting starts at the child's default
        ''' mode until it is replaced.
        ''' </summary>
        Private myNetworkSetting As New CFaxLineNetworkSetting
#End Region

#Region "Property"

        ''' <summary>
        ''' ãƒãƒƒãƒˆãƒ¯ãƒ¼ã‚¯è¨­å®š
        ''' </summary>
        Public Property NetworkSetting() As CFaxLineNetworkSetting
            Get
                Return (myNetworkSetting)
            End Get
            Set(ByVal _Value As CFaxLineNetworkSetting)
                myNetworkSetting = _Value
            End Set
        End Property

#End Region

#Region "Method"
        ''' <summary>
        ''' ã‚·ãƒªã‚¢ãƒ«åŒ–ï¼ˆè¤‡è£½æ™‚ï¼‰
        ''' </summary>
        Public Function Copy() As CFaxLineSetting
            Dim obj As New CFaxLineSetting

            With obj
                .NetworkSetting = Me.NetworkSetting.Copy()
            End With

            Return (obj)
        End Function

        ''' <summary>
        ''' åŒç­‰æ€§ç¢ºä¿
        ''' </summary>
        Public Function Equals(ByVal objInfo As CFaxLineSetting) As Boolean
            With objInfo
                ' objInfo and both children must not be Nothing. The child's Equals is called on
                ' this side and reads the mode of the other side.
                If Me.NetworkSetting.Equals(.NetworkSetting) = False Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function
#End Region

    End Class
End Namespace
