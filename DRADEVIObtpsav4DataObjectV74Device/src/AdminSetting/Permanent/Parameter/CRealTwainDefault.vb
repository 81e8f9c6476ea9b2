' Holds a single text setting, PanelLockTimeOut. It offers a value copy and a value comparison,
' and CScanPermanentFunction nests it and calls both.
Namespace AdminSetting.Permanent.Parameter

#Region " Class CRealTwainDefault "

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CRealTwainDefault

#Region " Members "

        Private myPanelLockTimeOut As String
#End Region

#Region " Constructor "

        Public Sub New()
            ' Starts as an empty string rather than Nothing, so Equals can call .Equals on the
            ' field without a null check.
            myPanelLockTimeOut = ""
        End Sub

#End Region

#Region " Properties "

        Public Property PanelLockTimeOut() As String
            Get
                Return Me.myPanelLockTimeOut
            End Get
            Set(ByVal Value As String)
                Me.myPanelLockTimeOut = Value
            End Set
        End Property

#End Region

#Region " Methods "


#Region " Copy "

        Public Function Copy() As CRealTwainDefault
            Dim objCopy As New CRealTwainDefault

            With objCopy
                .PanelLockTimeOut = Me.PanelLockTimeOut
            End With

            Return (objCopy)
        End Function

#End Region

#Region " Equals "

        ''' <summary>
        ''' Compares the one field with ordinal, case-sensitive String.Equals. objInfo must not be
        ''' Nothing, because the With block reads its property directly.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CRealTwainDefault) As Boolean

            With objInfo
                If Not PanelLockTimeOut.Equals(.PanelLockTimeOut) Then Return False
            End With

            Return True
        End Function

#End Region

#End Region

    End Class

#End Region

End Namespace
