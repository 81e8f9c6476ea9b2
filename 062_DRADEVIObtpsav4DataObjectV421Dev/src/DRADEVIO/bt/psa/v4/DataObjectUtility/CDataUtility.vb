' Resolves a dotted property path against an object by reflection and returns the final value as
' text, and turns a hex string into Base64 text. GetValueByPath takes the first path segment,
' reads that public property, and calls itself on the value with the rest of the path.
' ConvertHexDataToMimeData has hexStringToByteArray turn each pair of hex digits into one byte and
' then Base64-encodes the bytes. Both public entry points return "" instead of throwing.
Option Strict On
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device
Imports System

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectUtility
    Public Class CDataUtility
        Public Shared Function GetValueByPath(ByVal target As Object, ByVal path As String) As String
            ' For "Device.Name" dotIndex is 6, so the property read is "Device" and the recursion
            ' gets "Name"; a path with no dot is read as a single property name.
            Dim dotIndex As Integer = path.IndexOf(".")
            Dim property_name As String
            If dotIndex = -1 Then
                property_name = path
            Else
                property_name = path.Substring(0, dotIndex)
            End If
            Try
                Dim oType As Type = target.GetType
                ' GetProperty gives Nothing when no public property has this name, and the
                ' GetValue call then throws, so an unknown segment ends in the Catch and yields
                ' "".
                Dim pInfo As System.Reflection.PropertyInfo = oType.GetProperty(property_name)
                Dim value_obj As Object = pInfo.GetValue(target, Nothing)
                If value_obj Is Nothing Then
                    Return ""
                Else
                    ' Recursion also stops at a String-typed property even if segments remain, so
                    ' "Name.Length" on a String Name returns the Name text itself.
                    If dotIndex = -1 OrElse pInfo.PropertyType.Name.Equals("String") Then
                        Return Convert.ToString(value_obj)
                    Else
                        Dim newPath As String = path.Substring(dotIndex + 1)
                        Return GetValueByPath(value_obj, newPath)
                    End If
                End If
            Catch ex As Exception

            End Try
            Return ""
        End Function

        Public Shared Function ConvertHexDataToMimeData(ByVal source As String) As String
            ' An odd-length or non-hex source makes the conversion give Nothing or throw, and both
            ' cases land in the Catch and return "". An empty source gives an empty array and
            ' Base64 "".
            Try
                '２文字ごとに１バイトのバイナリデータに変換
                Dim baseURILengthByBin As Byte() = hexStringToByteArray(source)
                'バイナリデータをストリングに変換（Base64）
                Dim baseURILengthByString As String = Convert.ToBase64String(baseURILengthByBin)
                Return baseURILengthByString
            Catch ex As Exception
                '例外は無視
            End Try
            Return ""
        End Function

        Public Shared Function hexStringToByteArray(ByVal hexString As String) As Byte()
            If hexString.Length Mod 2 <> 0 Then Return Nothing '１６進ストリングが偶数でない場合はエラーとしてNothingを返す
            ' The / operator gives a Double: a length of 6 gives 3.0, which converts to 3 bytes;
            ' the even-length check above keeps this exact.
            Dim returnLength As Integer = Convert.ToInt32((hexString.Length / 2))   '変換の元となった１６進ストリングの半分の長さになる
            Dim byteArray(returnLength - 1) As Byte
            For i As Integer = 0 To (returnLength - 1) Step 1
                ' AllowHexSpecifier parses digits without a "0x" prefix: "0aFF" gives bytes 10 and
                ' 255. A non-hex pair throws FormatException, which is not caught here.
                byteArray(i) = [Byte].Parse(hexString.Substring(i * 2, 2), System.Globalization.NumberStyles.AllowHexSpecifier)
            Next
            Return byteArray
        End Function
    End Class

End Namespace
