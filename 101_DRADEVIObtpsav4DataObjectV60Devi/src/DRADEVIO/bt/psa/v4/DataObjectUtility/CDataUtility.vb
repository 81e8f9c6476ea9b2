' Reads a value out of an object graph by following a dot-separated property path with reflection,
' and turns hex text into Base64 by way of a byte array. GetValueByPath resolves one path segment
' per call and recurses into the property's value until it reaches the last segment or a String
' property. Any failure inside it yields "" instead of an exception. ConvertHexDataToMimeData
' relies on hexStringToByteArray and returns "" when that conversion fails.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device
Namespace Global.DRADEVIO.bt.psa.v4.DataObjectUtility

    ''' <summary>
    ''' CDataUtility
    ''' </summary>
    Public Class CDataUtility

        ' データオブジェクトの指定パスのプロパティの値を取得する
        ' target : 対象データオブジェクト
        ' path   : 取得したいプロパティのパス(例："DeviceSNMPInfo.WriteCommunity.Enable")
        ' 戻り値
        '   取得できた場合 : 取得した値
        '   その他         : ""
        Public Shared Function GetValueByPath(ByVal target As Object, ByVal path As String) As String
            ' The first segment is taken as the property name; for
            ' "DeviceSNMPInfo.WriteCommunity.Enable", pos is 14 and pName is "DeviceSNMPInfo". The
            ' path must not be Nothing, because this call runs outside the Try.
            Dim pos As Integer = path.IndexOf(".")
            Dim pName As String
            If (pos = -1) Then
                pName = path
            Else
                pName = path.Substring(0, pos)
            End If

            Try
                ' プロパティ名を取得
                Dim tt As Type = target.GetType()
                ' GetProperty returns Nothing when no public property has that name, so the
                ' GetValue call below throws and the Catch turns that into "".
                Dim pi As System.Reflection.PropertyInfo = tt.GetProperty(pName)

                ' 値を取得
                Dim value As Object = pi.GetValue(target, Nothing)
                If value Is Nothing Then
                    Return ""
                End If

                ' プロパティの値をStringにした場合
                ' キャストに失敗した場合は、例外が発生する
                If pos = -1 OrElse pi.PropertyType.Name.Equals("String") Then
                    ' A String property ends the walk even when segments remain, so "Name.Length"
                    ' on a String property Name returns the text of Name.
                    Return Convert.ToString(value)
                End If

                ' プロパティがコレクタクラスの可能性
                ' 再帰呼び出し
                Dim subPath As String = path.Substring(pos + 1)
                ' The rest of the path is resolved against the property's value; for the example,
                ' the next call gets "WriteCommunity.Enable".
                Return GetValueByPath(value, subPath)

            Catch ex As Exception
                GoTo return_null
            End Try

            Exit Function
return_null:
            Return ""

        End Function

        ''' <summary>
        ''' 2進数でエンコードされたデータ( 16進数の文字列形式)を、Mime形式にエンコード(Base64)したデータに変換する。
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <returns>変換後データ</returns>
        Public Shared Function ConvertHexDataToMimeData(ByVal source As String) As String
            Try
                ' Odd-length input makes hexStringToByteArray return Nothing, which ToBase64String
                ' rejects. A non-hex pair makes Byte.Parse throw. In both cases the result is "".
                ' For example, "0A1B" becomes the bytes 0x0A and 0x1B, giving "Chs=".
                Dim binData() As Byte = hexStringToByteArray(source)
                Dim dataStr As String = System.Convert.ToBase64String(binData)
                Return dataStr
            Catch ex As Exception
                'なにもしない
            End Try
            Return ""
        End Function

        ''' <summary>
        ''' Convert hex-string to binary data
        ''' </summary>
        ''' <param name="hexString">hex-string (even number of characters)</param>
        ''' <returns>binary data, or Nothing if the length is odd</returns>
        Public Shared Function hexStringToByteArray(ByVal hexString As String) As Byte()
            ' An empty string passes this check and gives a zero-length array.
            If (hexString.Length Mod 2 <> 0) Then
                Return Nothing
            End If
            ' The division is exact here because the length is already known to be even.
            Dim maxCounter As Integer = Convert.ToInt32(hexString.Length / 2)
            Dim b_array(maxCounter - 1) As Byte
            For counter As Integer = 0 To maxCounter - 1
                ' Each pair of characters becomes one byte, so "FF" gives 255. Either letter case
                ' is accepted, but a "0x" prefix is not.
                b_array(counter) = Byte.Parse(hexString.Substring(counter * 2, 2), System.Globalization.NumberStyles.AllowHexSpecifier)
            Next
            Return b_array
        End Function
    End Class

End Namespace
