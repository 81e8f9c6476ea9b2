Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports System

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectUtility
Public Class CDataUtility

    ''' <summary>
    ''' プロパティパス(ドット("."で繋いだ階層構造。ex.privilege.Send)に基づいて対象インスタンスから
    ''' 値を取得する
    ''' </summary>
    ''' <param name="target">ターゲットオブジェクト</param>
    ''' <param name="path">プロパティパス</param>
    ''' <returns>値</returns>
    ''' <remarks>値が存在しない場合は空文字を返す</remarks>
    Public Shared Function GetValueByPath(ByVal target As Object _
                         , ByVal path As String) As String

        ' path must not be Nothing. It is read here, before the Try, so that error is not caught.
        Dim index As Integer = path.IndexOf(".")
        Dim prop As Reflection.PropertyInfo
        Dim prop_val As Object

        Dim prop_name As String
        ' With no dot, the whole path is the property name.
        If (index = -1) Then
            prop_name = path
        Else
            prop_name = path.Substring(0, index)
        End If

        Try

            Dim _type As Type = target.GetType()

            ' A missing property leaves prop as Nothing, so the next line throws and the Catch
            ' returns "".
            prop = _type.GetProperty(prop_name)
            prop_val = prop.GetValue(target, Nothing)
            If prop_val Is Nothing Then
                Return ""
            End If

            ' The last segment, or a String property even if the path has more segments, ends the
            ' walk. Any other type is descended into with the rest of the path.
            If index = -1 OrElse prop.PropertyType.Name.Equals("String") = True Then
                Return Convert.ToString(prop_val)
            End If

            Dim sub_path As String = path.Substring(index + 1)

            '再帰呼び出し
            Return (GetValueByPath(prop_val, sub_path))

        Catch xe As Exception
            ' Every failure along the path also returns "", so "" does not tell a missing value
            ' from an empty one.
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' 16進数文字列からバイナリ文字列に変換する(MimeData用)
    ''' </summary>
    ''' <param name="source">変換元文字列</param>
    ''' <returns>変換した文字列</returns>
    Public Shared Function ConvertHexDataToMimeData(ByVal source As String) As String

        ' Example: "4A6F" gives the bytes 4A 6F and returns "Sm8=". Odd length, Nothing or a
        ' non-hex pair returns "".
        Dim temp() As Byte
        Dim ret As String = ""
        Try
            temp = hexStringToByteArray(source)
            ret = Convert.ToBase64String(temp)
        Catch xe As Exception
            Return ""
        End Try

        Return ret

    End Function

    ''' <summary>
    ''' 16進数文字列からbyte配列への変換
    ''' </summary>
    ''' <param name="hexString">変換前文字列</param>
    ''' <returns>変換した配列</returns>
    Public Shared Function hexStringToByteArray(ByVal hexString As String) As Byte()

        ' Odd length returns Nothing instead of throwing. ConvertHexDataToMimeData then gets an
        ' exception from ToBase64String and returns "".
        If hexString.Length Mod 2 <> 0 Then
            Return Nothing
        End If

        ' The division is exact because the length is even. An empty string gives an empty array.
        Dim dataNum As Integer = Convert.ToInt32(hexString.Length / 2)
        Dim retData(dataNum - 1) As Byte
        For i As Integer = 0 To dataNum - 1 Step 1
            ' Each pair is parsed as hex in either case. A "0x" prefix or any non-hex character
            ' throws FormatException.
            retData(i) = System.Byte.Parse(hexString.Substring(i * 2, 2), Globalization.NumberStyles.AllowHexSpecifier)
        Next

        Return retData

    End Function

End Class

End Namespace
