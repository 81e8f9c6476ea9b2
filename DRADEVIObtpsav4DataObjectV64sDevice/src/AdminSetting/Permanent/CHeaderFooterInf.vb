' Wraps one header/footer stamp list, created in the constructor, and passes copying and
' comparison on to that list's Copy and Equals.
Namespace AdminSetting.Permanent
    Public Class CHeaderFooterInf
        Private myHeaderFooterStampList As DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStampList

#Region "プロパティ"
        Public Property HeaderFooterStampList() As DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStampList
            Get
                Return myHeaderFooterStampList
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStampList)
                myHeaderFooterStampList = Value
            End Set
        End Property
#End Region
#Region "コンストラクタ"
        Public Sub New()
            MyBase.new()

            myHeaderFooterStampList = New DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStampList
        End Sub
#End Region

#Region "メソッド"
        ''' <summary>
        ''' The list the constructor created is replaced by the result of this list's Copy.
        ''' </summary>
        Public Function Copy() As CHeaderFooterInf
            Dim ret As New CHeaderFooterInf()

            ret.HeaderFooterStampList = Me.HeaderFooterStampList.Copy()

            Return ret
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, since its list is read without a check. Object.Equals stays
        ''' in place beside this overload.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CHeaderFooterInf) As Boolean
            Dim target As CHeaderFooterInf = objInfo
            If Not Me.HeaderFooterStampList.Equals(target.HeaderFooterStampList) Then Return False

            Return True
        End Function

#End Region

    End Class
End Namespace
