' Shared helpers for reading a property by a dotted path and for converting hex text to Base64.
' GetValueByPath reads one property at a time by reflection and calls itself on the rest of the
' path. ConvertHexDataToMimeData relies on hexStringToByteArray for the bytes. Both public
' converters report failure as an empty string, while hexStringToByteArray returns Nothing for
' odd-length input and lets parse errors reach its caller.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device
Imports System.Security
Imports System.Security.Cryptography
Imports System.IO
Imports System.Reflection

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectUtility
    ''' <summary>
    ''' DataのUtilityクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDataUtility

        ''' <summary>
        ''' PATHによるオブジェクトの値の取得
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="path"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetValueByPath(ByVal target As Object, _
                                                ByVal path As String) As String

            ' Only the first segment is read at this level: "A.B.C" reads property A, then
            ' recurses with "B.C". The path is split before the Try, so a Nothing path throws to
            ' the caller.
            Dim pos As Integer = path.IndexOf(".")
            Dim PropName As String = ""

            If pos = -1 Then
                PropName = path
            Else
                PropName = path.Substring(0, pos)
            End If

            Try
                Dim t As Type = target.GetType()
                Dim propInfo As PropertyInfo = t.GetProperty(PropName)
                Dim propVal As Object = propInfo.GetValue(target, Nothing)

                If propVal Is Nothing Then
                    Return ""
                End If

                ' A String-typed property ends the walk even when segments remain, so
                ' "Name.Length" returns the Name text itself.
                If pos = -1 OrElse propInfo.PropertyType.Name.Equals("String") Then
                    Return Convert.ToString(propVal)
                End If

                Dim _path As String = path.Substring(pos + 1)

                Return GetValueByPath(propVal, _path)

            Catch ex As Exception
                Return ""
            End Try
        End Function

        Public Shared Function ConvertHexDataToMimeData(ByVal source As String) As String
            Try

                Dim result As Byte() = hexStringToByteArray(source)
                ' For odd-length input the helper returns Nothing, ToBase64String then throws, and
                ' the result is the empty string below. For example, "0A0B" gives bytes 0x0A, 0x0B
                ' and the result "Cgs=".
                Return Convert.ToBase64String(result)

            Catch ex As Exception

                '変換に失敗した場合 空文字を返す。
            End Try

            Return ""

        End Function

        Public Shared Function hexStringToByteArray(ByVal hexString As String) As Byte()

            'hx文字列が奇数文字の時は、null
            If hexString.Length Mod 2 Then
                ' Length Mod 2 is converted to Boolean, so any odd length returns Nothing.
                Return Nothing
            End If

            Dim retByte As Byte()

            'バイト評配列は16進数文字列をバイト配列にした時の1/2
            Dim length As Integer = Convert.ToInt32(hexString.Length / 2)

            ' An empty string gives length 0, the ReDim to -1 makes an empty array, and the loop
            ' does not run.
            ReDim retByte(length - 1)

            For cnt As Integer = 0 To length - 1

                Dim val As String = hexString.Substring(cnt * 2, 2)

                ' Each two-character pair is parsed as hex without a 0x prefix, and a non-hex pair
                ' throws FormatException to the caller.
                retByte(cnt) = Byte.Parse(val, Globalization.NumberStyles.AllowHexSpecifier)

            Next

            Return retByte

        End Function
    End Class
End Namespace
