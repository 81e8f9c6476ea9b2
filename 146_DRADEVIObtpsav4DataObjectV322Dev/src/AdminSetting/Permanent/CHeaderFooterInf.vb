' Wraps the header/footer stamp list so it can be cloned and compared as one object. Copy and
' Equals defer entirely to the list's own Copy and Equals.
Namespace AdminSetting.Permanent
''' <summary>
''' CHeaderFooterInfの概要の説明です
''' </summary>
Public Class CHeaderFooterInf
#Region "Member"
    Private myHeaderFooterStampList As New Parameter.CHeaderFooterStampList
#End Region

#Region "Property"
    ''' <summary>ヘッダー・フッター 押印リスト情報</summary>
    Public Property HeaderFooterStampList() As Parameter.CHeaderFooterStampList
        Get
            Return myHeaderFooterStampList
        End Get
        Set(ByVal Value As Parameter.CHeaderFooterStampList)
            ' Keeps the reference as given. Copy and Equals call into it, so it must not be
            ' Nothing.
            myHeaderFooterStampList = Value
        End Set
    End Property
#End Region

#Region "Function"

    ''' <summary>
    ''' オブジェクトを複製する
    ''' </summary>
    ''' <returns>CHeaderFooterInfオブジェクト</returns>
    Public Function Copy() As CHeaderFooterInf
        Dim objInfo As New CHeaderFooterInf
        With objInfo
            .HeaderFooterStampList = Me.HeaderFooterStampList.Copy
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' 比較を行う
    ''' </summary>
    ''' <param name="objInfo">比較対象のCHeaderFooterInfオブジェクト</param>
    ''' <returns>比較结果</returns>
    Public Function Equals(ByVal objInfo As CHeaderFooterInf) As Boolean
        With objInfo
            ' objInfo must not be Nothing. The result is exactly what the list's Equals returns.
            If Me.HeaderFooterStampList.Equals(.HeaderFooterStampList) = False Then
                Return False
            End If
        End With
        Return True
    End Function
#End Region

End Class
End Namespace
