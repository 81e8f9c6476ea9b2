' Wraps one header and footer stamp list. The constructor creates a new list, Copy gives a new
' instance the list's own Copy, and Equals returns the list's Equals result. Two instances
' therefore match exactly when their lists do.
Namespace AdminSetting.Permanent
''' <summary>
''' @FooterStamp inft@CŔÇëŠ
''' </summary>
Public Class CHeaderFooterInf
    ''' <summary>o^wb_^t[XX^vŕ</summary>
    Private myHeaderFooterStampList As Parameter.CHeaderFooterStampList

    ''' <summary>o^wb_^t[XX^vŕ</summary>
    Public Property HeaderFooterStampList() As Parameter.CHeaderFooterStampList
        Get
            Return myHeaderFooterStampList
        End Get
        Set(ByVal Value As Parameter.CHeaderFooterStampList)
            myHeaderFooterStampList = Value
        End Set
    End Property

    ''' <summary>
    ''' RFC XOá
    ''' </summary>
    Public Sub New()
        myHeaderFooterStampList = New Parameter.CHeaderFooterStampList
    End Sub

    ''' <summary>
    ''' Ě¸R[s[
    ''' </summary>
    Public Function Copy() As CHeaderFooterInf
        Dim obj As New CHeaderFooterInf
        With obj
            .HeaderFooterStampList = Me.HeaderFooterStampList.Copy
        End With

        Return obj
    End Function

    ''' <summary>
    ''' ŰŔČ_ĚăĘmF
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CHeaderFooterInf) As Boolean
        With objInfo
            ''HeaderFooterStampList
            If Me.HeaderFooterStampList.Equals(.HeaderFooterStampList) = False Then
                Return False
            End If
        End With

        Return True
    End Function
End Class
End Namespace
