Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' Holds the list of header and footer stamps.
    ''' </summary>
    Public Class CHeaderFooterInf


#Region "Properties"
        Public Property HeaderFooterStampList() As CHeaderFooterStampList
#End Region

#Region "Constructor"
        Public Sub New()
            ' Created here so Copy and Equals can use the list without a Nothing check.
            HeaderFooterStampList = New CHeaderFooterStampList
        End Sub
#End Region

#Region "Operations"
        ''' <summary>
        ''' Copy this instance of Object.
        ''' </summary>
        Public Function Copy() As CHeaderFooterInf
            Dim cln As New CHeaderFooterInf
            With cln
                ' The clone gets its own list through the list's Copy, so edits to one list do not
                ' affect the other.
                .HeaderFooterStampList = Me.HeaderFooterStampList.Copy
            End With
            Return cln
        End Function

        ''' <summary>
        ''' Verify a given Object to this instance of Object.
        ''' </summary>
        ''' <param name="objInfo">A given Object to be verified.</param>
        Public Function Equals(ByVal objInfo As CHeaderFooterInf) As Boolean
            ' objInfo must not be Nothing.
            With objInfo
                If Me.HeaderFooterStampList.Equals(.HeaderFooterStampList) = False Then Return False
            End With
            Return True
        End Function
#End Region
    End Class
End Namespace
