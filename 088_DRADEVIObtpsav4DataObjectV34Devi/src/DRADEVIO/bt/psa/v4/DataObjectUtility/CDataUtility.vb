' Provides shared helpers that read a property value by walking a dot-separated path through
' objects with reflection, and that turn a hexadecimal string into bytes and then into Base64
' text. GetValueByPath handles one path segment per recursive call. ConvertHexDataToMimeData
' builds on hexStringToByteArray and returns an empty string on any failure.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device
Namespace Global.DRADEVIO.bt.psa.v4.DataObjectUtility
    ''' <summary>
    ''' パス指定したプロパティを取り出す
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDataUtility
        ''' <summary>
        ''' パス指定したプロパティの値を取得する
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="path"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetValueByPath(ByVal target As Object, ByVal path As String) As String
            ' Only the first dot splits the path, so "A.B.C" reads A here and passes "B.C" to the
            ' recursive call; a Nothing path throws here, outside the Try.
            Dim index As Integer = path.IndexOf(".")
            Dim propertyName As String
            If index = -1 Then
                propertyName = path
            Else
                propertyName = path.Substring(0, index)
            End If
            Try
                Dim classType As Type = target.GetType()
                ' GetProperty returns Nothing for an unknown name, so the next line throws and the
                ' Catch turns that into an empty result.
                Dim propertyInf As System.Reflection.PropertyInfo = classType.GetProperty(propertyName)
                Dim value As Object = propertyInf.GetValue(target, Nothing)
                If value Is Nothing Then
                    Return ""
                End If
                ' A String-typed property ends the walk even if segments remain, so "Name.Length"
                ' returns the Name text itself.
                If propertyInf.PropertyType.Name.Equals("String") Then
                    Return Convert.ToString(value)
                End If

                ' With no dot, index is -1 and the path ends on this property, so its value is
                ' returned as a string.
                If index = -1 Then
                    Return Convert.ToString(value)
                End If
                Dim nextPath As String = path.Substring(index + 1)
                Return GetValueByPath(value, nextPath)

            Catch ex As Exception
            End Try
            Return ""
        End Function
        ''' <summary>
        ''' 16進文字列からBase64文字列への変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertHexDataToMimeData(ByVal source As String) As String
            Dim bytes As Byte()
            Try
                bytes = hexStringToByteArray(source)
                Return Convert.ToBase64String(bytes)
            Catch ex As Exception

            End Try
            Return ""
        End Function
        ''' <summary>
        ''' 16進文字列から配列への変換
        ''' </summary>
        ''' <param name="hexString"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function hexStringToByteArray(ByVal hexString As String) As Byte()
            ' An odd length returns Nothing; in ConvertHexDataToMimeData that makes
            ' Convert.ToBase64String throw, and the caller then returns an empty string.
            If hexString.Length Mod 2 <> 0 Then Return Nothing
            Dim byteLength As Integer = Convert.ToInt32(hexString.Length / 2)
            Dim bytes As Byte() = New Byte(byteLength - 1) {}
            For i As Integer = 0 To byteLength - 1
                ' For "0AFF" this yields the bytes 0A and FF, which Base64 encodes as "Cv8="; a
                ' non-hex pair throws FormatException, which is caught only in
                ' ConvertHexDataToMimeData.
                bytes(i) = Byte.Parse(hexString.Substring(i * 2, 2), Globalization.NumberStyles.AllowHexSpecifier)
            Next
            Return bytes
        End Function
    End Class
End Namespace
