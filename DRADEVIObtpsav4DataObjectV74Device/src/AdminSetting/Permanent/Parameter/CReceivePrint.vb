Namespace AdminSetting.Permanent.Parameter

#Region " Class CReceivePrint "

    Public Class CReceivePrint

#Region " Members "

        Private myPcPrint As String
        Private myFaxPrint As String


#End Region

#Region " Constructor "

        ''' <summary>
        ''' Both start empty rather than Nothing so Equals works on a fresh instance.
        ''' </summary>
        Public Sub New()
            myPcPrint = ""
            myFaxPrint = ""
        End Sub

#End Region

#Region " Properties "

        Public Property PcPrint() As String
            Get
                Return Me.myPcPrint
            End Get
            Set(ByVal Value As String)
                Me.myPcPrint = Value
            End Set
        End Property

        Public Property FaxPrint() As String
            Get
                Return Me.myFaxPrint
            End Get
            Set(ByVal Value As String)
                Me.myFaxPrint = Value
            End Set
        End Property

#End Region

#Region " Methods "


#Region " Copy "

        Public Function Copy() As CReceivePrint
            Dim objCopy As New CReceivePrint

            With objCopy
                .PcPrint = Me.PcPrint
                .FaxPrint = Me.FaxPrint
            End With

            Return (objCopy)
        End Function

#End Region

#Region " Equals "

        ''' <summary>
        ''' objInfo must not be Nothing. Comparison is ordinal, so values differing only in case
        ''' compare unequal; a Nothing field on objInfo just compares unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CReceivePrint) As Boolean

            With objInfo
                If Not PcPrint.Equals(.PcPrint) Then Return False
                If Not FaxPrint.Equals(.FaxPrint) Then Return False
            End With

            Return True
        End Function

#End Region

#End Region

    End Class

#End Region

End Namespace
