' Static helpers that read a property value from an object graph by a dotted path and turn text
' into MIME Base64. GetValueByPath reads the first path segment by reflection and recurses on the
' rest, giving "" for a missing property, a Nothing value or any exception.
' ConvertHexDataToMimeData gets its bytes by parsing hex digit pairs, and ConvertDataToMimeData by
' taking the trimmed text's ASCII bytes; both give "" when conversion throws.
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device
Imports System.Reflection

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectUtility
    ''' <summary>
    ''' CDataUtility class
    ''' </summary>
    Public Class CDataUtility


        ''' <summary>
        ''' オブジェクトを参照しパラメーターに一致する値を返す
        ''' </summary>
        ''' <param name="target">オブジェクト</param>
        ''' <param name="path">パラメーター（例：Input.Offset）</param>
        ''' <returns>パラメーターに一致する値</returns>
        Public Shared Function GetValueByPath(ByVal target As Object, ByVal path As String) As String

            ' Index of the first dot, -1 if none: "Input.Offset" gives 5, so partName is "Input"
            ' and the rest is "Offset".
            Dim posComma As Integer = path.IndexOf(".")
            Dim partName As String 'パスの最初の部分（.までの文字列）
            Dim prop As PropertyInfo 'partNameに該当するプロパティを示すPropertyInfo
            Dim newTarget As Object 'partNameに該当するオブジェクト

            If posComma = -1 Then
                partName = path
            Else
                partName = path.Substring(0, posComma)
            End If

            Try
                ' GetProperty returns Nothing for an unknown or differently cased name, and the
                ' GetValue call then throws; the Catch turns that, and a Nothing target, into the
                ' final "" return.
                Dim t As Type = target.GetType()
                prop = t.GetProperty(partName)
                'partNameに該当するオブジェクト
                newTarget = prop.GetValue(target, Nothing)
                'partNameに該当するオブジェクトが - Nothing
                If newTarget Is Nothing Then
                    ' A Nothing value ends the walk with "" whatever segments remain.
                    Return ""

                    'partNameに該当するオブジェクトがStringの場合
                ElseIf posComma = -1 OrElse prop.PropertyType.Name.Equals("String") Then
                    ' A property declared as String, or the last one on the path, ends the walk.
                    ' Any other type is descended into.
                    Return Convert.ToString(newTarget)

                Else
                    '再帰する
                    Dim partPath As String = path.Substring(posComma + 1)
                    ' One call per segment: "A.B.C" takes three calls, the last converting C,
                    ' unless A or B is declared as String and stops the walk early.
                    Return GetValueByPath(newTarget, partPath)
                End If
            Catch ex As Exception
            End Try

            Return ""
        End Function

        ''' <summary>
        ''' 16進データをMIME Base64に変換します。
        ''' </summary>
        ''' <param name="source">16進文字列</param>
        ''' <returns>Mime Base64</returns>
        Public Shared Function ConvertHexDataToMimeData( _
                                   ByVal source As String) As String

            Try
                ' An odd-length string makes this Nothing, and Convert.ToBase64String then throws
                ' ArgumentNullException, which the Catch below turns into "".
                Dim dataByte() As Byte = hexStringToByteArray(source)
                ' For "0102FF" the bytes 1, 2 and 255 encode as "AQL/".
                Return Convert.ToBase64String(dataByte)
            Catch ex As Exception
            End Try

            Return ""
        End Function

        ''' <summary>
        ''' 16進文字列をbyte配列に変換します。
        ''' </summary>
        ''' <param name="hexString">16進文字列</param>
        ''' <returns>基数データ配列</returns>
        Public Shared Function hexStringToByteArray(ByVal hexString As String) As Byte()

            Dim retBytes() As Byte
            ' Odd length returns Nothing rather than dropping a digit: "ABC" gives Nothing, "0A0B"
            ' gives two bytes.
            If hexString.Length Mod 2 <> 0 Then
                Return Nothing
            End If

            Dim byteLength As Integer = Convert.ToInt32(hexString.Length / 2)
            ReDim retBytes(byteLength - 1)
            For cnt As Integer = 0 To byteLength - 1
                ' Each two-character slice is parsed as hex in either letter case; a pair such as
                ' "G1" throws FormatException, which ConvertHexDataToMimeData's Catch turns into
                ' "".
                retBytes(cnt) = Byte.Parse(hexString.Substring(cnt * 2, 2), System.Globalization.NumberStyles.AllowHexSpecifier)
            Next

            Return retBytes

        End Function

        ''' <summary>
        ''' データをMIME Base64に変換します。
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <returns>Mime Base64</returns>
        Public Shared Function ConvertDataToMimeData( _
                                   ByVal source As String) As String

            Try
                Dim dataByte() As Byte = StringToByteArray(source)
                Return Convert.ToBase64String(dataByte)
            Catch ex As Exception
            End Try

            Return ""
        End Function

        ''' <summary>
        ''' 文字列をbyte配列に変換します。
        ''' </summary>
        ''' <param name="smplString">文字列</param>
        ''' <returns>基数データ配列</returns>
        Private Shared Function StringToByteArray(ByVal smplString As String) As Byte()

            Dim retBytes() As Byte
            ' Outer white space is dropped, so " AB " and "AB" encode alike.
            smplString = smplString.Trim()
            Dim byteLength As Integer = Convert.ToInt32(smplString.Length)
            ReDim retBytes(byteLength - 1)
            ' Characters outside ASCII each become a "?" byte; empty or all-space input gives an
            ' empty array and so "" from the caller.
            retBytes = System.Text.Encoding.ASCII.GetBytes(smplString)
            Return retBytes

        End Function


    End Class
End Namespace
