' Reads property values by reflection along a dot-separated path, and turns a hex string into
' Base64 text by way of a byte array. GetValueByPath calls itself once per path segment. Both
' public converters catch every exception and return an empty string instead.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports System.Reflection
Imports System.Text

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectUtility
Public Class CDataUtility

    Public Shared Function GetValueByPath(ByVal target As Object, ByVal path As String) As String
        Dim info As PropertyInfo
        Dim objChild As Object
        Dim nIndex As Integer
        Dim strTargetPath As String

        ' Only the first segment is resolved here: for "A.B.C" the name is "A", and "B.C" goes to
        ' the recursive call.
        nIndex = path.IndexOf(".")

        If nIndex = -1 Then
            strTargetPath = path
        Else
            strTargetPath = path.Substring(0, nIndex)
        End If

        Try
            ' An unknown property name makes GetProperty return Nothing, so GetValue throws and
            ' the Catch falls through to the blank return.
            info = target.GetType.GetProperty(strTargetPath)

            'プロパティ情報が取得できない場合は、ブランクを戻す。
            objChild = info.GetValue(target, Nothing)

            'プロパティ名に対する値が設定されていない場合は、ブランクを設定する

            If objChild Is Nothing Then
                Return ""
            End If

            'プロパティが文字列型の場合、そのまま値を返す
            If nIndex = -1 OrElse info.PropertyType.Name.Equals("String") Then
                Return Convert.ToString(objChild)
            End If

            '配列およびクラスの場合、"."以降を引数としてもう一段階処理を行う
            Return GetValueByPath(objChild, path.Substring(nIndex + 1))
        Catch ex As Exception

        End Try

        Return ""
    End Function

    Public Shared Function ConvertHexDataToMimeData(ByVal source As String) As String

        Dim ArrayHexData As Byte()

        ' An odd-length input makes the helper return Nothing, which ToBase64String rejects, so
        ' the result is blank; "0AFF" gives the bytes 0A FF and then "Cv8=".
        Try
            '16進数文字列の16進数バイトの配列への変換
            ArrayHexData = hexStringToByteArray(source)

            'base64文字列への変換
            Return System.Convert.ToBase64String(ArrayHexData)
        Catch ex As Exception

        End Try

        Return ""

    End Function

    Public Shared Function hexStringToByteArray(ByVal hexString As String) As Byte()
        Dim numberChars As Integer

        '16進数文字列の長さが偶数文字でない場合、nullを返却する
        If (hexString.Length Mod 2) <> 0 Then Return Nothing

        '16進数文字列の文字数を2で除算した値をバイトカウントとする
        numberChars = Convert.ToInt32(hexString.Length / 2)

        'バイトカウント分ベイト配列バッファを作成する
        Dim bytes = New Byte(numberChars - 1) {}

        '変換を行い、バイト配列をセットして返却する
        For i As Integer = 0 To numberChars - 1
            ' Each character pair becomes one byte, in either letter case. A non-hex pair throws
            ' FormatException to the caller, and an empty input gives an empty array.
            bytes(i) = Byte.Parse(hexString.Substring(i * 2, 2), System.Globalization.NumberStyles.AllowHexSpecifier)
        Next
        Return bytes
    End Function
End Class
End Namespace
