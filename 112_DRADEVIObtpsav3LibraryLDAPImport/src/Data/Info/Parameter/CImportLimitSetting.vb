' Carries the import limit options for the screen: a Limit mode, the maximum row count, a list
' start row count and a list selection row count. Values are stored as given with no range checks,
' so negative or inconsistent counts are not rejected here. Copy returns a new instance holding
' the same four values, with nothing shared.
Imports DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.Constant.Fixed

Namespace Data.Info.Parameter
    ''' <summary>
    ''' 画面で使用するパラメータを取り扱うクラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CImportLimitSetting

        ''' <summary>
        ''' Defaults to the zero member of ELimit; the three counts below default to 0.
        ''' </summary>
        Private myLimit As ELimit
        Private myLimitMaxRowCount As Integer
        Private myListStartRowCount As Integer
        ''' <summary>
        ''' Nothing ties this to LimitMaxRowCount or ListStartRowCount; a selection count larger
        ''' than the maximum is stored as it is.
        ''' </summary>
        Private myListSelectRowCount As Integer

        ''' <summary>
        ''' リミット
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Property Limit() As ELimit
            Get
                Return myLimit
            End Get
            Set(ByVal value As ELimit)
                myLimit = value
            End Set
        End Property

        ''' <summary>
        ''' リミット最大行数
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Property LimitMaxRowCount() As Integer
            Get
                Return myLimitMaxRowCount
            End Get
            Set(ByVal value As Integer)
                myLimitMaxRowCount = value
            End Set
        End Property

        ''' <summary>
        ''' リスト先頭行数
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Property ListStartRowCount() As Integer
            Get
                Return myListStartRowCount
            End Get
            Set(ByVal value As Integer)
                myListStartRowCount = value
            End Set
        End Property

        ''' <summary>
        ''' リスト選択行数
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Property ListSelectRowCount() As Integer
            Get
                Return myListSelectRowCount
            End Get
            Set(ByVal value As Integer)
                myListSelectRowCount = value
            End Set
        End Property

        ''' <summary>
        ''' インポートリミットクラスをコピーします。
        ''' </summary>
        ''' <returns>コピーした結果</returns>
        ''' <remarks>
        ''' </remarks>
        Friend Function Copy() As CImportLimitSetting

            Dim cLimit As New CImportLimitSetting
            With cLimit
                ' All four members are value types, so assigning them one by one already gives a
                ' fully independent copy.
                .Limit = Limit
                .LimitMaxRowCount = LimitMaxRowCount
                .ListStartRowCount = ListStartRowCount
                .ListSelectRowCount = ListSelectRowCount
            End With
            Return cLimit

        End Function


    End Class
End Namespace
