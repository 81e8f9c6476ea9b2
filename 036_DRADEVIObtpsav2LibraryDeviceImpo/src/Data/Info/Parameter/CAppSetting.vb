Imports System.Windows.Forms

Namespace Data.Info.Parameter
	''' <summary>
    ''' アプリケーション設定クラス
    ''' </summary>
    Friend Class CAppSetting

        ''' <summary>
        ''' 座標保持クラスの取得と設定
        ''' </summary>
        Friend Property Point() As New System.Drawing.Point

	End Class

End Namespace
