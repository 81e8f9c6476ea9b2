' Container for a header/footer stamp list. Its Copy builds a new instance around the list's own
' copy, and its Equals returns whatever the list's own comparison decides.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent
    Public Class CHeaderFooterInf
#Region " Const "

#End Region

#Region " Public Member Variables "
        Private myHeaderFooterStampList As CHeaderFooterStampList
#End Region

#Region "Public Members Functions"

        Public Sub New()
            ' Built in the constructor so a fresh instance already has a list for Copy and Equals
            ' to work on.
            Me.myHeaderFooterStampList = New CHeaderFooterStampList
        End Sub

        Public Function Copy() As CHeaderFooterInf
            Dim objCopy As New CHeaderFooterInf
            ' Only the list is carried over, replacing the list the new instance's constructor
            ' made.
            objCopy.HeaderFooterStampList = Me.HeaderFooterStampList.Copy
            Return objCopy
        End Function

        Public Function Equals(ByVal objInfo As CHeaderFooterInf) As Boolean
            With objInfo
                If Not Me.HeaderFooterStampList.Equals(.HeaderFooterStampList) Then Return False
            End With
            Return True
        End Function
#End Region

#Region "Public Property "
        ''' <summary>
        ''' Header/Footer Setting
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property HeaderFooterStampList() As CHeaderFooterStampList
            Get
                Return Me.myHeaderFooterStampList
            End Get
            Set(ByVal value As CHeaderFooterStampList)
                Me.myHeaderFooterStampList = value
            End Set
        End Property

#End Region
    End Class
End Namespace
