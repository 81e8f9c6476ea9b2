' Wraps a single header/footer stamp list so that the list can be copied and compared as one
' setting. The constructor creates a new list, Copy replaces the fresh instance's list with the
' list's own Copy, and Equals hands the comparison to the list's Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
''' Header/Footer情報

    Public Class CHeaderFooterInf

#Region "Property(Native)"
        Private myHeaderFooterStampList As CHeaderFooterStampList
        Public Property HeaderFooterStampList() As CHeaderFooterStampList
            Get
                Return myHeaderFooterStampList
            End Get
            Set(ByVal value As CHeaderFooterStampList)
                myHeaderFooterStampList = value
            End Set
        End Property
#End Region

#Region "Method"
        ''' コンストラクタ.
        Public Sub New()
            ' Copy and Equals both call into this list without a Nothing check, so it is created
            ' up front.
            HeaderFooterStampList = New CHeaderFooterStampList
        End Sub

        ''' オブジェクト複製
        Public Function Copy() As CHeaderFooterInf

            Dim objNew As CHeaderFooterInf = New CHeaderFooterInf
            With objNew
                .HeaderFooterStampList = HeaderFooterStampList.Copy
            End With
            Return objNew

        End Function

        ''' 等価比較
        Public Overloads Function Equals(ByVal objInfo As CHeaderFooterInf) As Boolean

            ' Needs a non-Nothing argument. The outcome is decided entirely by the list's Equals.
            With objInfo
                'デバイス設定
                If Not HeaderFooterStampList.Equals(.HeaderFooterStampList) Then
                    Return False
                End If
            End With
            Return True

        End Function

#End Region

    End Class
End Namespace
