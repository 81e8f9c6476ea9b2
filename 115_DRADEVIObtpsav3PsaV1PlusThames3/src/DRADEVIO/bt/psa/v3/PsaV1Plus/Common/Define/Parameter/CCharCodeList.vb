Namespace Global.DRADEVIO.bt.psa.v3.PsaV1Plus.Common.Define.Parameter

#Region "選択範囲[文字列]文字コードリスト定義"
''' <summary>
''' Character codes that a string item accepts. The definition files name no entry of it, so it
''' holds none; CStringSelectionRangeInfo keeps and copies it.
''' </summary>
Public Class CCharCodeList
#Region "コピー"
    Public Function Copy() As CCharCodeList
        Return New CCharCodeList
    End Function
#End Region
End Class
#End Region

End Namespace
