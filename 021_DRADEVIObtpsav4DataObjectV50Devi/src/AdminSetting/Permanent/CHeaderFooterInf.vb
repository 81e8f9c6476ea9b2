' Wraps the header/footer stamp list as the sole state of this object. Copy builds a new wrapper
' from the list's own Copy, and Equals returns the list's own comparison. Two instances therefore
' compare equal exactly when their stamp lists do.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' æ›¸å¼ã®Headerã‚Footeræ—¥ä»˜æƒ…å ±
    ''' </summary>
    Public Class CHeaderFooterInf

#Region "Member"
        ''' <summary>
        ''' The list is created with the object. Copy and Equals dereference it without a check, so
        ''' it must not be replaced with Nothing before they run.
        ''' </summary>
        Private myHeaderFooterStampList As New CHeaderFooterStampList
#End Region

#Region "Property"

        ''' <summary>
        ''' ç™»éŒ²ã•ã‚Œã¦ã„ã‚‹stampä¸€è¦§
        ''' </summary>
        Public Property HeaderFooterStampList() As CHeaderFooterStampList
            Get
                Return (myHeaderFooterStampList)
            End Get
            Set(ByVal _Value As CHeaderFooterStampList)
                myHeaderFooterStampList = _Value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' ã‚·ãƒªã‚¢ãƒ«åŒ–ï¼ˆè¤‡è£½æ™‚ï¼‰
        ''' </summary>
        Public Function Copy() As CHeaderFooterInf
            Dim retHeaderFooterInf As New CHeaderFooterInf

            With retHeaderFooterInf
                .HeaderFooterStampList = Me.HeaderFooterStampList.Copy()
            End With

            Return (retHeaderFooterInf)
        End Function

        ''' <summary>
        ''' åŒç­‰æ€§ç¢ºä¿
        ''' </summary>
        Public Function Equals(ByVal objInfo As CHeaderFooterInf) As Boolean
            With objInfo
                ' objInfo must not be Nothing. The answer is decided wholly by the list's Equals.
                If Me.HeaderFooterStampList.Equals(.HeaderFooterStampList) = False Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function


#End Region

    End Class
End Namespace
