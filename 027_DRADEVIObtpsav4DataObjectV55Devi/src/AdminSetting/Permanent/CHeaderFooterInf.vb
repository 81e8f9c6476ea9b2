' Wraps one header/footer stamp list. Copy hands the clone the list's own copy, and Equals defers
' to the list's Equals.
Namespace AdminSetting.Permanent
    Public Class CHeaderFooterInf
#Region "Definition"
#End Region

#Region "Field"

        ''' <summary>
        ''' Created at declaration because the empty constructor sets nothing, while Copy and Equals
        ''' use the list directly.
        ''' </summary>
        Private myHeaderFooterStampList As New Parameter.CHeaderFooterStampList

#End Region


#Region "Constructor"

#End Region

#Region "Propaty"
        Public Property HeaderFooterStampList() As Parameter.CHeaderFooterStampList
            Get
                Return Me.myHeaderFooterStampList
            End Get
            Set(ByVal Value As Parameter.CHeaderFooterStampList)
                Me.myHeaderFooterStampList = Value
            End Set
        End Property
#End Region

#Region "Method"

        Public Sub New()

        End Sub


        Public Function Copy() As CHeaderFooterInf
            Dim packClone As New CHeaderFooterInf

            With packClone
                ' Replaces the clone's default list with a copy of this instance's list.
                .HeaderFooterStampList = Me.HeaderFooterStampList.Copy
            End With

            Return packClone
        End Function

        Public Function Equals(ByVal objInfo As CHeaderFooterInf) As Boolean
            Dim CommoninfoDest As CHeaderFooterInf = objInfo

            If Not (Me.HeaderFooterStampList.Equals(CommoninfoDest.HeaderFooterStampList)) Then Return False

            Return True
        End Function

#End Region

    End Class
End Namespace
