' Declares the decode entry point for an input file. Decode takes a file name and an encryption
' key, receives the device settings object by reference so any object assigned to it reaches the
' caller, and reports success or failure as a Boolean. Two version strings are kept as private
' constants.
Imports System.Runtime.InteropServices

Namespace Utility
#Region " 処理クラス "
    Friend Class ConvertDataObject

#Region "定数定義"

        '版数定数
        Private Const VERSION_V1 As String = "1.1"
        Private Const VERSION_V2 As String = "2.0"

#End Region

#Region "共用メソッド"

        ''' <summary>
        ''' 復号処理
        ''' </summary>
        ''' <param name="strFileName">入力ファイル名</param>
        ''' <param name="strCryptoKey">暗号化キー</param>
        ''' <param name="objDevice">デバイス設定</param>
        ''' <returns>成否(True:成功/False:失敗)</returns>
        ''' <remarks>S+復号処理</remarks>
        Friend Function Decode(ByVal strFileName As String, _
                               ByVal strCryptoKey As String, _
                               ByRef objDevice As Data.Info.Parameter.CDeviceData) As Boolean


        End Function

#End Region

    End Class
#End Region
End Namespace
