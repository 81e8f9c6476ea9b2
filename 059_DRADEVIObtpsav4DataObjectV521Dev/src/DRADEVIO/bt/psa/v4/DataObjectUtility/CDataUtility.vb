' Reads nested property values from data objects by reflection along a dot-separated path, and
' turns hex dump text into Base64 text by way of a byte array. GetValueByPath consumes one path
' segment per recursive call. ConvertHexDataToMimeData relies on hexStringToByteArray, and both it
' and GetValueByPath return "" on any failure.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device
Imports Microsoft.VisualBasic
Imports System
Imports System.Reflection
Imports System.Globalization

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectUtility
Public Class CDataUtility

    ''' <summary>
    ''' データオブジェクトのメンバ（プロパティ）を使用した値の取得
    ''' </summary>
    ''' <param name="target">データオブジェクトのインスタンス</param>
    ''' <param name="path">取得するメンバの名前</param>
    ''' <returns>文字列</returns>
    Public Shared Function GetValueByPath(ByVal target As Object, ByVal path As String) As String
        ''値取得用のパスから先頭のグループ名とグループ部分も取り除いたパス特定情報を算出
        Dim rp As Integer = path.IndexOf(".")
        Dim pn As String
        If rp = -1 Then
            pn = path
        Else
            pn = path.Substring(0, rp)
        End If

        Try
            Dim tt As System.Type = target.GetType()
            ' An unknown name leaves pi as Nothing, so GetValue throws into the empty Catch and
            ' the method returns "" at its end.
            Dim pi As System.Reflection.PropertyInfo = tt.GetProperty(pn)
            Dim va = pi.GetValue(target, Nothing)
            If va Is Nothing = True Then
                '最終パラメータ用のプロパティーがNothingの場合
                Return ""
            Else
                ' A String property or the last segment of the path yields text.
                If rp = -1 OrElse pi.PropertyType.Name.Equals("String") Then
                    '最終パラメータ用のものだった場合
                    Return Convert.ToString(va)
                Else
                    '最終パラメータでなければ再帰処理へ
                    Dim newPath As String = path.Substring(rp + 1)
                    ' Reached only for a non-String property with segments left. After a String
                    ' property any remaining segments are ignored, so "Name.Length" returns the
                    ' whole Name text.
                    Return GetValueByPath(va, newPath)
                End If
            End If

        Catch ex As System.Exception
        End Try

        Return ""
    End Function

    ''' <summary>
    ''' HEX DUMP形式データ文字列をMIME64データ文字列へ変換
    ''' </summary>
    ''' <param name="source">変換前データ文字列：(例)"4142434445"</param>
    ''' <returns>変換後データ文字列：(例)"QUJDREU="</returns>
    Public Shared Function ConvertHexDataToMimeData(ByVal source As String) As String

        Try
            ' Odd-length input gives Nothing, which ToBase64String rejects, so the Catch turns
            ' that case into "".
            Dim srcBin As Byte() = hexStringToByteArray(source)
            Dim ancPath As String = Convert.ToBase64String(srcBin)
            Return ancPath

        Catch ex As System.Exception
        End Try

        Return ""
    End Function

    ''' <summary>
    ''' HEX DUMP形式データ文字列をByte配列データへ変換
    ''' </summary>
    ''' <param name="hexString">変換前データ文字列：(例)"4142434445"</param>
    ''' <returns>変換後Byte配列：(例)New Byte(4) {65, 66, 67, 68, 69}</returns>
    Public Shared Function hexStringToByteArray(ByVal hexString As String) As Byte()

        If hexString.Length Mod 2 <> 0 Then
            '2バイト単位でない場合
            Return Nothing
        End If

        ' The length is even here, so "414243" gives rc 3 and the bytes &H41, &H42, &H43. Any
        ' non-hex character makes Byte.Parse throw, and this method does not catch it.
        Dim rc As Integer = Convert.ToInt32(hexString.Length / 2)
        Dim bin As Byte() = New Byte(rc - 1) {}
        For i As Integer = 0 To rc - 1
            bin(i) = Byte.Parse(hexString.Substring(i * 2, 2), NumberStyles.AllowHexSpecifier)
        Next

        Return bin
    End Function

End Class
End Namespace
