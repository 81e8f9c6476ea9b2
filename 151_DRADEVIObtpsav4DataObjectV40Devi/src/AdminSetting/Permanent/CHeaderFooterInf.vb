' Holds one header/footer stamp list and exposes Copy and Equals that simply delegate to
' CHeaderFooterStampList. That list type therefore decides what a clone shares and what counts as
' a difference. A list set to Nothing through the property makes both methods throw.
Namespace AdminSetting.Permanent
Public Class CHeaderFooterInf
    Private myHeaderFooterStampList As New Parameter.CHeaderFooterStampList
    Public Property HeaderFooterStampList() As Parameter.CHeaderFooterStampList
        Get
            Return myHeaderFooterStampList
        End Get
        Set(ByVal Value As Parameter.CHeaderFooterStampList)
            myHeaderFooterStampList = Value
        End Set
    End Property

    Public Function Copy() As CHeaderFooterInf
        Dim objCopy As New CHeaderFooterInf

        With objCopy
            .HeaderFooterStampList = Me.HeaderFooterStampList.Copy
        End With

        Return objCopy
    End Function

    Public Function Equals(objInfo As CHeaderFooterInf) As Boolean
        With Me
            If Not .HeaderFooterStampList.Equals(objInfo.HeaderFooterStampList) Then
                Return False
            End If
        End With

        Return True
    End Function
End Class
End Namespace
