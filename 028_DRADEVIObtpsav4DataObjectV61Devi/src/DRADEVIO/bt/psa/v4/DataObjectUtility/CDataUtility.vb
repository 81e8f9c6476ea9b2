' Reads nested property values by reflection from a dot-separated path, and turns hex text into
' Base64. GetValueByPath resolves one path segment per recursive call. ConvertHexDataToMimeData
' relies on hexStringToByteArray and turns any failure into an empty string.
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device
Imports System
Imports System.Reflection

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectUtility
    ''' <summary>
    ''' CDataUtility
    ''' </summary>
    Public Class CDataUtility

        ''' <summary>
        ''' 指定したパス上のProperty値を返す。
        ''' </summary>
        ''' <param name="target">(I)Object:取得対象オブジェクト</param>
        ''' <param name="path">(I)String:取得対象項目へのパス</param>
        ''' <returns>String:取得された値</returns>
        Public Shared Function GetValueByPath(ByVal target As Object, ByVal path As String) As String
            Dim ret As String
            Dim name As String
            Dim subpath As String

            ' Only the first segment is resolved in this call: for "A.B.C", name is "A" and the
            ' remainder "B.C" is passed to the recursive call.
            Dim ind As Integer = path.IndexOf(".")

            If (ind = -1) Then
                name = path
            Else
                name = path.Substring(0, ind)
            End If

            Try
                Dim t As Type = target.GetType()
                Dim pi As PropertyInfo = t.GetProperty(name)
                Dim value As Object = pi.GetValue(target, Nothing)

                If (value Is Nothing) Then
                    Return ""
                End If

                ' A String-typed property ends the walk even when the path continues, so
                ' "Name.Length" returns the Name text itself.
                If (ind = -1 OrElse pi.PropertyType.Name.Equals("String")) Then
                    Return Convert.ToString(value)
                End If

                subpath = path.Substring(ind + 1)

                ret = GetValueByPath(value, subpath)

            Catch ex As Exception
                Return ""
            End Try

            Return ret
        End Function

        Public Shared Function ConvertHexDataToMimeData(ByVal source As String) As String
            Try
                ' An odd-length input gives Nothing, and ToBase64String then throws; that case and
                ' bad hex digits both end in the empty string below. "0AFF" becomes bytes 0x0A,
                ' 0xFF and then "Cv8=".
                Dim mimedata() As Byte = hexStringToByteArray(source)
                Return Convert.ToBase64String(mimedata)
            Catch ex As Exception

            End Try
            Return ""
        End Function

        Public Shared Function hexStringToByteArray(ByVal hexString As String) As Byte()
            If hexString.Length Mod 2 <> 0 Then
                Return Nothing
            End If

            ' The length is known to be even here, so the division is exact: 6 characters give 3
            ' bytes, each parsed from the two characters at offset i*2.
            Dim dataLength As Integer = Convert.ToInt32(hexString.Length / 2)
            Dim data(dataLength - 1) As Byte

            For i As Integer = 0 To dataLength - 1
                data(i) = Byte.Parse( _
                            hexString.Substring(i * 2, 2), _
                            System.Globalization.NumberStyles.AllowHexSpecifier _
                        )
            Next i

            Return data
        End Function

    End Class
End Namespace
