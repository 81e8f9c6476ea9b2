' Holds the header/footer stamp list for the permanent admin settings. Copy and Equals pass
' straight through to the list's own Copy and Equals.
Namespace AdminSetting.Permanent

    Public Class CHeaderFooterInf

        Private myHeaderFooterStampList As New Parameter.CHeaderFooterStampList

        Public Property HeaderFooterStampList() As Parameter.CHeaderFooterStampList
            Get
                Return Me.myHeaderFooterStampList
            End Get
            Set(ByVal Value As Parameter.CHeaderFooterStampList)
                Me.myHeaderFooterStampList = Value
            End Set
        End Property

        Public Function Copy() As CHeaderFooterInf
            Dim objWkCHeaderFooterInf As New CHeaderFooterInf
            objWkCHeaderFooterInf.HeaderFooterStampList = Me.HeaderFooterStampList.Copy
            Return objWkCHeaderFooterInf
        End Function

        Public Overloads Function Equals(ByVal objInfo As CHeaderFooterInf) As Boolean

            With objInfo
                ' The result depends entirely on the list's Equals. objInfo must not be Nothing,
                ' and this overload is chosen only when the argument is typed as CHeaderFooterInf.
                If Not Me.HeaderFooterStampList.Equals(.HeaderFooterStampList) Then Return False
                Return True
            End With

        End Function


    End Class
End Namespace
