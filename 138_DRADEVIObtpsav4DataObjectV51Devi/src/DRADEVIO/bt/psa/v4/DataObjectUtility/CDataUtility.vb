' Reads a property value along a dot-separated path by reflection, and turns a hex string into
' Base64 text. GetValueByPath reads the property named by the first path segment and calls itself
' on that value with the rest of the path. ConvertHexDataToMimeData depends on
' hexStringToByteArray to parse each two-character pair before encoding. Both public conversions
' catch every exception and return an empty string.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device
Imports System
Imports System.Reflection

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectUtility
Public Class CDataUtility

    ''' <summary>
    ''' Example: path "A.B" reads property A of target, then calls itself with "B" on that value; a
    ''' path with no dot returns the named property's value through Convert.ToString.
    ''' </summary>
    Public Shared Function GetValueByPath(ByVal target As Object, ByVal path As String) As String
        ' This runs before the Try, so a Nothing path raises to the caller instead of giving an
        ' empty string.
        Dim Index As Integer = path.IndexOf(".")
        Dim PropertyPath As String

        If Index = -1 Then
            PropertyPath = path
        Else
            PropertyPath = path.Substring(0, Index)
        End If

        Try
            Dim myType As Type = target.GetType
            ' An unknown property name gives Nothing here and the next call then throws; the Catch
            ' below turns that, or a Nothing target, into an empty string.
            Dim pinfo As PropertyInfo = myType.GetProperty(PropertyPath)
            Dim obj As Object = pinfo.GetValue(target, Nothing)
            ' A Nothing property value ends the walk with an empty string, whatever path is left.
            If obj Is Nothing Then
                Return ""
            End If
            ' The walk stops at the last segment or at a String-typed property, so for
            ' "Name.Length" with a String Name, the rest is ignored and the whole string is
            ' returned.
            If Index = -1 OrElse pinfo.PropertyType.Name.Equals("String") = True Then
                Return Convert.ToString(obj)
            End If
            Dim nextPath As String = path.Substring(Index + 1)
            Return GetValueByPath(obj, nextPath)
        Catch ex As Exception
        End Try
        Return ""

    End Function

    '２進列(hex)をMimeデータに変換する
    Public Shared Function ConvertHexDataToMimeData(ByVal source As String) As String
        Try
            ' Odd-length input makes hexStringToByteArray return Nothing, and ToBase64String then
            ' throws; non-hex characters throw too, and both cases end in an empty string.
            Dim byteArray As Byte() = hexStringToByteArray(source)
            Dim encoded As String = Convert.ToBase64String(byteArray)
            Return encoded
        Catch ex As Exception

        End Try
        Return ""
    End Function

    Public Shared Function hexStringToByteArray(ByVal hexString As String) As Byte()
        Dim byteSize As Integer
        If (hexString.Length Mod 2 <> 0) Then
            Return Nothing
        End If
        ' The length is even here, so the division is exact: "0A1B" gives byteSize 2 and bytes 10
        ' and 27.
        byteSize = Convert.ToInt32(hexString.Length / 2)
        Dim byteArray(byteSize - 1) As Byte
        For i As Integer = 0 To byteSize - 1
            ' Byte.Parse throws on a pair that is not hex, and this method has no Catch of its
            ' own, so the exception reaches its caller.
            byteArray(i) = Byte.Parse(hexString.Substring(i * 2, 2), Globalization.NumberStyles.AllowHexSpecifier)
        Next
        Return byteArray
    End Function
End Class
End Namespace
