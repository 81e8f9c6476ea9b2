' Reads nested property values by reflection and turns hex text or plain text into Base64 text.
' GetValueByPath walks a dot-separated path one property at a time and recurses on the rest of the
' path. The two Mime converters build a byte array with a helper and Base64-encode it.
' GetValueByPath and both converters catch every exception and return an empty string instead.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports System.Convert
Imports System.Globalization
Imports System.Reflection
Imports System.String

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectUtility
    Public Class CDataUtility

        Public Shared Function GetValueByPath(ByVal target As Object, ByVal path As String) As String

            ' The first segment runs up to the first dot. For "A.B.C" that segment is "A", and the
            ' recursive call then gets "B.C".
            Dim sep As Integer = path.IndexOf(".")
            Dim pathTail As String
            If sep = -1 Then
                pathTail = path
            Else
                pathTail = path.Substring(0, sep)
            End If

            ' A property name that is not found leaves pi as Nothing, and a Nothing target fails
            ' at GetType. Either exception lands in the Catch and yields "".
            Try
                Dim t As Type = target.GetType()
                Dim pi As PropertyInfo = t.GetProperty(pathTail)
                Dim value As Object = pi.GetValue(target, Nothing)

                If value Is Nothing Then
                    ' nullと""を区別したい
                    ' Stringの場合、valueがnullなのは<Prop></Prop>か<Prop />の可能性がある
                    ' nullの場合は""を返す
                    Return ""
                End If
                ' Stops at the first String property or at the last segment.
                If sep = -1 OrElse pi.PropertyType.Name.Equals("String") Then
                    Return Convert.ToString(value)
                End If

                Dim restPath As String = path.Substring(sep + 1)
                Return GetValueByPath(value, restPath)
            Catch e As Exception
                Return ""
            End Try
        End Function


        Public Shared Function ConvertHexDataToMimeData(ByVal source As String) As String
            Try
                Dim input As Byte() = hexStringToByteArray(source)
                Return Convert.ToBase64String(input)
            Catch e As Exception
            End Try
            Return ""
        End Function

        Public Shared Function hexStringToByteArray(ByVal hexString As String) As Byte()
            ' Odd-length input returns Nothing, which makes Convert.ToBase64String throw in
            ' ConvertHexDataToMimeData, so that caller yields "". A pair that is not hex makes
            ' Byte.Parse throw.
            If hexString.Length Mod 2 <> 0 Then
                Return Nothing
            End If
            Dim amount As Integer = Convert.ToInt32(hexString.Length / 2)
            Dim ret(amount - 1) As Byte

            ' Each byte comes from two characters. For example, "0AFF" gives amount 2 and the
            ' bytes 0x0A and 0xFF.
            For i As Integer = 0 To amount - 1
                ret(i) = Byte.Parse(hexString.Substring(i * 2, 2), NumberStyles.AllowHexSpecifier)
            Next i

            Return ret
        End Function

        Public Shared Function ConvertDataToMimeData(ByVal source As String) As String
            Try
                Dim input As Byte() = StringToByteArray(source)
                Return Convert.ToBase64String(input)
            Catch e As Exception
            End Try
            Return ""
        End Function

        Private Shared Function StringToByteArray(ByVal smplString As String) As Byte()
            smplString = smplString.Trim

            Dim byteCount As Integer = Convert.ToInt32(smplString.Length)
            Dim retByteArray(byteCount - 1) As Byte

            ' ASCII encoding yields one byte per character of the trimmed string. Characters
            ' outside ASCII become '?'.
            retByteArray = System.Text.Encoding.ASCII.GetBytes(smplString)

            Return retByteArray
        End Function

    End Class


End Namespace
