' Looks up the cache folder for one device's WSDL file under the data folder and reports whether
' that file is present, returning the folder through a ByRef argument.
Imports System.IO
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.DataObject.Utility

Namespace ComSequence
    ''' <summary>
    ''' WSDL情報出し入れコントローラ
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWsdlController

#Region "Publicメソッド"

        ''' <summary>
        ''' WSDL情報格納フォルダ取得
        ''' </summary>
        ''' <param name="dataFolder">データフォルダ</param>
        ''' <param name="hostAddress">機器のIPアドレス</param>
        ''' <param name="wsdlFileName">WSDL情報語ファイル名</param>
        ''' <param name="outFolder">格納フォルダ</param>
        ''' <returns>格納フォルダ存在有無</returns>
        ''' <remarks></remarks>
        Public Shared Function GetWsdlInfFolder(ByVal dataFolder As String, _
                                           ByVal hostAddress As String, _
                                           ByVal wsdlFileName As String, _
                                           ByRef outFolder As String) As Boolean

            ' Example: dataFolder "D:\App", hostAddress "dev1", wsdlFileName "a.wsdl" checks
            ' "D:\App\WsdlCache\dev1\a.wsdl". If the file exists, outFolder is
            ' "D:\App\WsdlCache\dev1" and the result is True; otherwise outFolder is "" and the
            ' result is False.
            Dim partFolderName As String = "\WsdlCache\"
            Dim partFileName As String = "\"

            '保存フォルダ設定
            Dim folderName As String = dataFolder & partFolderName & hostAddress
            Dim fileName As String = folderName & partFileName & wsdlFileName

            'ファイル存在チェック
            If File.Exists(fileName) Then
                outFolder = folderName
                Return True

            End If

            outFolder = ""
            Return False

        End Function
#End Region

    End Class
End Namespace
