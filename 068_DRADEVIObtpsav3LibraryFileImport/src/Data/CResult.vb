' Holds the outcome of one file import: status, file class and limit-list selection values, the
' imported device data object and a CAbbrAutoChange flag set. Both object fields start as new
' instances, so callers can read or fill them without assigning first. Copy, Friend to this
' assembly, returns a new CResult filled from this one, and the three plain values need no
' per-object copy.
Namespace Data
    Public Class CResult

#Region "内部変数"

        Private myStatus As Constant.Fixed.EStatus
        Private myFileClass As Constant.Fixed.EFileClass
        Private myLimitListSelect As Constant.Fixed.ELimitListSelect
        ''' <summary>
        ''' Created at construction, so the getter returns an object until a caller assigns Nothing;
        ''' Copy needs it non-Nothing, since it calls this object's Copy.
        ''' </summary>
        Private myDataObjectEmPPh10 As New DRADEVIO.bt.psa.v3.DataObjectEmPPh10.CDevice
        Private myAbbrAutoChange As New Info.Parameter.CAbbrAutoChange

#End Region

#Region "公開プロパティ"

        ''' <summary>
        ''' ステータス
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Status() As Constant.Fixed.EStatus
            Get
                Return myStatus
            End Get
            Set(ByVal Value As Constant.Fixed.EStatus)
                myStatus = Value
            End Set
        End Property

        ''' <summary>
        ''' ファイル種別
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FileClass() As Constant.Fixed.EFileClass
            Get
                Return myFileClass
            End Get
            Set(ByVal value As Constant.Fixed.EFileClass)
                myFileClass = value
            End Set
        End Property

        ''' <summary>
        ''' 一覧選択時のカーソル位置
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LimitListSelect() As Constant.Fixed.ELimitListSelect
            Get
                Return myLimitListSelect
            End Get
            Set(ByVal value As Constant.Fixed.ELimitListSelect)
                myLimitListSelect = value
            End Set
        End Property

        ''' <summary>
        ''' 取込データ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DataObjectEmPPh10() As DRADEVIO.bt.psa.v3.DataObjectEmPPh10.CDevice
            Get
                Return myDataObjectEmPPh10
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v3.DataObjectEmPPh10.CDevice)
                myDataObjectEmPPh10 = value
            End Set
        End Property

        ''' <summary>
        ''' 短縮自動変換設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AbbrAutoChange() As Info.Parameter.CAbbrAutoChange
            Get
                Return myAbbrAutoChange
            End Get
            Set(ByVal value As Info.Parameter.CAbbrAutoChange)
                myAbbrAutoChange = value
            End Set
        End Property

#End Region

#Region "内部プロパティ処理"
        ''' <summary>
        ''' オブジェクトのコピーを返す
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Function Copy() As CResult

            Dim c As New CResult

            With c
                .Status = Status
                .FileClass = FileClass
                .LimitListSelect = LimitListSelect
                ' DataObjectEmPPh10 and AbbrAutoChange go through their own Copy. The other three are
                ' enum values and are copied directly.
                .DataObjectEmPPh10 = Me.DataObjectEmPPh10.Copy
                .AbbrAutoChange = AbbrAutoChange.Copy
            End With

            Return c

        End Function
#End Region

    End Class
End Namespace
