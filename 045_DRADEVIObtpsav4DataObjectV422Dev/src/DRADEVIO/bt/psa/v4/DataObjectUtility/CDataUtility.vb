' Reads a nested property value by a dotted path through reflection, and turns a hexadecimal
' string into Base64 text. GetValueByPath handles one path segment per recursive call.
' ConvertHexDataToMimeData relies on hexStringToByteArray for decoding, and both conversion
' helpers report failure as an empty string rather than an exception.
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device
Imports System
Imports System.Globalization


Namespace Global.DRADEVIO.bt.psa.v4.DataObjectUtility
''' <summary>
''' DataObjectで利用されるユーティリティクラス
''' </summary>
Public Class CDataUtility

    ''' <summary>
    ''' パスで指定されたデータを文字列で返す
    ''' </summary>
    ''' <param name="target">対象</param>
    ''' <param name="path">データパス</param>
    ''' <returns>指定されたデータの文字列変換（存在しない場合は空文字を返却する）</returns>
    Public Shared Function GetValueByPath(ByVal target As Object, ByVal path As String) As String

        ' The path must not be Nothing, because it is split before the Try. For example, "A.B.C"
        ' reads "A" now and passes "B.C" to the recursive call.
        Dim index As Integer = path.IndexOf(".")
        Dim propName As String
        If (index = -1) Then
            propName = path
        Else
            propName = path.Substring(0, index)
        End If

        Try
            Dim t As Type = target.GetType()
            ' A missing or empty property name leaves prop as Nothing, so GetValue throws into the
            ' Catch and the result is an empty string.
            Dim prop As System.Reflection.PropertyInfo = t.GetProperty(propName)
            Dim nextObj As Object = prop.GetValue(target, Nothing)
            If (nextObj Is Nothing) Then
                Return ""
            End If

            ' The last segment yields text whatever its type. A String property returns its text
            ' even if segments remain.
            If (index = -1 OrElse prop.PropertyType.Name.Equals("String")) Then
                Return Convert.ToString(nextObj)
            End If

            Dim nextPath As String = path.Substring(index + 1)
            Return GetValueByPath(nextObj, nextPath)

        Catch ex As Exception
            'nop
        End Try

        Return ""

    End Function

    ''' <summary>
    ''' Hexデータ(string)をMimeデータ(string)に変換する
    ''' </summary>
    Public Shared Function ConvertHexDataToMimeData(ByVal source As String) As String
        Try
            Dim bdata() As Byte
            ' Odd-length input makes the converter return Nothing, which Convert.ToBase64String
            ' rejects, and the Catch turns that into an empty string.
            bdata = hexStringToByteArray(source)
            Return Convert.ToBase64String(bdata)
        Catch ex As Exception

        End Try
        Return ""
    End Function

    ''' <summary>
    ''' HEX文字列をbyte配列に変換
    ''' </summary>
    Public Shared Function hexStringToByteArray(ByVal hexString As String) As Byte()
        Dim i As Integer

        If (hexString.Length Mod 2) <> 0 Then
            Return Nothing
        End If

        ' Each pair of characters becomes one byte. "0A1F" has length 4, which gives 2 bytes, 10
        ' and 31, while a non-hex pair makes Byte.Parse throw.
        Dim bytesLength As Integer = CType(hexString.Length / 2, Integer)
        Dim bytes(bytesLength - 1) As Byte

        For i = 0 To bytesLength - 1
            bytes(i) = System.Byte.Parse(hexString.Substring(i * 2, 2), System.Globalization.NumberStyles.AllowHexSpecifier)
        Next i

        Return bytes
    End Function

End Class
End Namespace
