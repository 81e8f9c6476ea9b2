' Shared helpers that read a nested property value from an object by walking a dot-separated path
' with reflection, and that turn a hex string into bytes and then into Base64 text.
' ConvertHexDataToMimeData calls hexStringToByteArray and then encodes, and any exception in
' either step makes it return Nothing.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports System.Reflection

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectUtility
    Public Class CDataUtility

        Public Shared Function GetValueByPath(ByVal target As Object, ByVal path As String) As String
            ' Only the segment before the first dot is resolved on this pass; for "A.B.C" property
            ' A is read here and the call recurses with "B.C".
            Dim dotPosition As Integer = path.IndexOf(".")
            Dim targetProperty As String

            If (dotPosition = -1) Then
                targetProperty = path
            Else
                targetProperty = path.Substring(0, dotPosition)
            End If

            Try
                Dim targetObject As Type = target.GetType()
                Dim propertyInfo As PropertyInfo = targetObject.GetProperty(targetProperty)
                Dim resultObject As Object = propertyInfo.GetValue(target, Nothing)
                ' A Nothing value anywhere on the path gives an empty string, while a failed
                ' lookup gives Nothing from the end of the method, so callers can tell the two
                ' cases apart.
                If (resultObject Is Nothing) Then
                    Return ""
                End If
                ' A property typed String, or the last one on the path, ends the walk; any other
                ' type is descended into with the rest of the path.
                If (dotPosition = -1 OrElse propertyInfo.PropertyType.Name.Equals("String")) Then
                    Return Convert.ToString(resultObject)
                Else
                    Dim nextPath As String = path.Substring(dotPosition + 1)
                    Return GetValueByPath(resultObject, nextPath)
                End If
            Catch ex As Exception

            End Try
            ' Reached only after an exception, for example when GetProperty finds no public
            ' property of that name and returns Nothing, so that GetValue throws.
            Return Nothing
        End Function

        ''' <summary>
        ''' Convert Hex Data to MimeData
        ''' </summary>
        ''' <param name="source">Hex String</param>
        ''' <returns>Mime Data</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertHexDataToMimeData(ByVal source As String) As String

            Try
                Dim byteD As Byte() = hexStringToByteArray(source)

                ' Example: "1A2B" becomes the bytes 0x1A and 0x2B and then "Gis=". An odd-length
                ' input makes the helper return Nothing, ToBase64String throws on that, and this
                ' method then returns Nothing.
                Return Convert.ToBase64String(byteD)
            Catch ex As Exception

            End Try
            Return Nothing
        End Function

        ''' <summary>
        ''' Convert Hex String To Byte Array
        ''' </summary>
        ''' <param name="hexString">Hex String</param>
        ''' <returns>Bytes</returns>
        ''' <remarks></remarks>
        Public Shared Function hexStringToByteArray(ByVal hexString As String) As Byte()
            Dim byteResult As Byte()
            Dim numBytes As Integer

            ' Each byte needs exactly two hex digits, so an odd-length string is refused with
            ' Nothing rather than an exception.
            If hexString.Length Mod 2 <> 0 Then
                Return Nothing
            Else
                ' The length is even here, so the division is exact; "1A2B" gives 2 bytes and an
                ' array indexed 0 to 1.
                numBytes = Convert.ToInt32(hexString.Length / 2)

                ReDim byteResult(numBytes - 1)

                For i As Integer = 0 To numBytes - 1
                    ' Pair i covers characters 2i and 2i+1. AllowHexSpecifier accepts both letter
                    ' cases but no "0x" prefix, and a non-hex pair throws FormatException out of
                    ' this method.
                    byteResult(i) = Byte.Parse(hexString.Substring(i * 2, 2), System.Globalization.NumberStyles.AllowHexSpecifier)
                Next
            End If

            Return byteResult
        End Function

    End Class
End Namespace
