' Wraps the registered header and footer stamp list in one settings object. Copy takes the list
' from its own Copy, and Equals passes the comparison to the list's Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent
    Public Class CHeaderFooterInf
#Region "メンバ変数"
        ''' <summary>
        ''' ヘッダー／フッター登録
        ''' </summary>
        Private myHeaderFooterStampList As New CHeaderFooterStampList
#End Region
#Region "プロパティ"
        ''' <summary>
        ''' ヘッダー／フッター登録
        ''' </summary>
        Public Property HeaderFooterStampList() As CHeaderFooterStampList
            Get
                ' Returns the list object itself, so changes through it affect this setting.
                Return myHeaderFooterStampList
            End Get
            Set(value As CHeaderFooterStampList)
                myHeaderFooterStampList = value
            End Set
        End Property
#End Region
#Region "メソッド"
        ''' <summary>
        ''' コピーを作成します
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CHeaderFooterInf
            Dim Obj As New CHeaderFooterInf
            With Obj
                ' The list is duplicated through its own Copy rather than shared by reference.
                .HeaderFooterStampList = Me.HeaderFooterStampList.Copy
            End With
            Return Obj
            Obj = Nothing
        End Function
        ''' <summary>
        ''' 渡されたオブジェクトの値と等しいかどうかを比較します
        ''' </summary>
        ''' <param name="objInfo">対象のオブジェクト</param>
        ''' <returns>True:一致,False:不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CHeaderFooterInf) As Boolean
            ' objInfo and this object's list must not be Nothing, since Equals is called on the
            ' list.
            With objInfo
                If Me.HeaderFooterStampList.Equals(.HeaderFooterStampList) = False Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
