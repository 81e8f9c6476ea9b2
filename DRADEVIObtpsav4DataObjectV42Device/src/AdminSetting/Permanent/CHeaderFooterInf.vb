' Holds a header/footer stamp list and gives its holder Copy and Equals methods that hand all of
' the work to that list.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent
    Public Class CHeaderFooterInf
#Region "メンバー"
        Private myHeaderFooterStampList As CHeaderFooterStampList

#End Region

#Region "Public"

#Region "Property"

        ''' <summary>
        ''' Setting the list to Nothing makes later Copy and Equals calls throw, since both call a
        ''' method on it.
        ''' </summary>
        Public Property HeaderFooterStampList() As CHeaderFooterStampList
            Get
                Return myHeaderFooterStampList
            End Get
            Set(ByVal Value As CHeaderFooterStampList)
                myHeaderFooterStampList = Value
            End Set
        End Property

#End Region

#End Region

#Region "コンストラクタ"

        Public Sub New()

            myHeaderFooterStampList = New CHeaderFooterStampList

        End Sub

#End Region

#Region "Method"

        ''' <summary>Copy本体</summary>
        Public Function Copy() As CHeaderFooterInf

            Dim objInfo As New CHeaderFooterInf
            With objInfo
                ' The list the target's constructor made is discarded and replaced by whatever
                ' this list's Copy returns.
                .HeaderFooterStampList = Me.HeaderFooterStampList.Copy

            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 順次比較するメソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>比較結果</returns>
        Public Function Equals(ByVal objInfo As CHeaderFooterInf) As Boolean

            With objInfo
                ' Only this one member is compared, so two holders are equal exactly when their
                ' lists' Equals says so.
                If Not Me.HeaderFooterStampList.Equals(.HeaderFooterStampList) Then Return False

            End With

            Return True
        End Function

#End Region

    End Class

End Namespace
