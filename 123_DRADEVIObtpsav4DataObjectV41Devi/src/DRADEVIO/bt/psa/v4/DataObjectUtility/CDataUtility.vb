Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device
Namespace Global.DRADEVIO.bt.psa.v4.DataObjectUtility

    ''' <summary>
    ''' Utility class for Data object.
    ''' </summary>
    Public Class CDataUtility

        ''' <summary>
        ''' Reads a property through a dotted path by reflection. For example, "Version.Major" on a
        ''' CWsdl reads Version and then Major. Any failure returns "".
        ''' </summary>
        Public Shared Function GetValueByPath(ByVal target As Object, ByVal path As String) As String


            Dim index As Integer = path.IndexOf(".")
            Dim propertyName As String
            If index = -1 Then
                propertyName = path
            Else
                propertyName = path.Substring(0, index)
            End If

            Try
                Dim targetClass As Type
                targetClass = target.GetType
                Dim propInfo As System.Reflection.PropertyInfo = targetClass.GetProperty(propertyName)
                ' An unknown property name gives Nothing from GetProperty. GetValue then throws,
                ' and the exception is caught below.
                Dim value As Object = propInfo.GetValue(target, Nothing)

                If value Is Nothing Then
                    Return ""
                Else
                    ' The walk stops at a String property or at the last segment of the path.
                    If index = -1 OrElse propInfo.PropertyType.Name.Equals("String") Then
                        Return Convert.ToString(value)
                    Else
                        Dim childPath As String = path.Substring(index + 1)
                        Return GetValueByPath(value, childPath)
                    End If
                End If

            Catch ex As Exception
            End Try
            ' Returned for a missing property, a Nothing target or path, and any other exception.
            Return ""

        End Function

        ''' <summary>
        ''' Convert Hex data to Mime format.
        ''' </summary>
        ''' <param name="source">Hex data to be converted.</param>
        ''' <returns>Return value converted to Mime format.</returns>
        Public Shared Function ConvertHexDataToMimeData(ByVal source As String) As String

            ' Odd length, a character that is not a hex digit, and Nothing all end in the empty
            ' result below. For example, "0A1B" gives the bytes 10 and 27 and returns "Chs=".
            Try
                'Convert Hex string to byte array.
                Dim bytesArray As Byte() = hexStringToByteArray(source)

                'Convert byte array to base64 mime data.
                Return Convert.ToBase64String(bytesArray)
            Catch ex As Exception
            End Try
            Return ""
        End Function

        ''' <summary>
        ''' Convert Hex string to byte array.
        ''' </summary>
        ''' <param name="hexString">Hex string.</param>
        ''' <returns>Return byte array.</returns>
        Public Shared Function hexStringToByteArray(ByVal hexString As String) As Byte()

            'Define variable.
            Dim result() As Byte
            ' Two hex characters make one byte, so "0A1B" (length 4) gives 2 bytes.
            Dim arraySize As Integer

            'Check Hex string is wrong or not.
            If hexString.Length Mod 2 <> 0 Then
                'Return null.
                Return Nothing
            Else
                'Set size for Array.
                arraySize = Convert.ToInt32(hexString.Length / 2)

                'Expand byte array. 
                ReDim result(arraySize - 1)

                'Convert hex string to byte and save to byte array.
                For i As Integer = 0 To (arraySize - 1)
                    ' AllowHexSpecifier takes upper or lower case digits but no "0x" prefix. A bad
                    ' pair throws FormatException.
                    result(i) = Byte.Parse(hexString.Substring(i * 2, 2), Globalization.NumberStyles.AllowHexSpecifier)
                Next

                'Return.
                Return result
            End If

        End Function


    End Class
End Namespace
