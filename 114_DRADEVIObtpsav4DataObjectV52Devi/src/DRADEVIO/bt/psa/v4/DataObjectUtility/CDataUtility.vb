' Reads a value out of an object graph by following a dotted property path with reflection, and
' turns a string of hex digit pairs into bytes or Base64 text. GetValueByPath walks one path
' segment per recursive call, and ConvertHexDataToMimeData builds on hexStringToByteArray. Both of
' those public entry points catch every exception and return an empty string instead.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectUtility
    Public Class CDataUtility
        Public Sub New()

        End Sub

#Region "指定されたパスのデータを取得する"
        '-----------------------------------------------------------------------------------
        '<summary>指定されたパスのデータを取得する</summary>
        '-----------------------------------------------------------------------------------
        Public Shared Function GetValueByPath(ByVal target As Object, ByVal path As String) As String

            ' pointIndex holds the position of the first dot, or -1 when the path is a single
            ' segment.
            Dim pointIndex As Integer
            pointIndex = path.IndexOf(".")
            Dim prop As System.Reflection.PropertyInfo
            Dim propObj As Object
            Dim propName As String
            If pointIndex = -1 Then
                propName = path
            Else
                propName = path.Substring(0, path.IndexOf("."))
            End If
            Try
                Dim targetType As System.Type
                targetType = target.GetType
                prop = targetType.GetProperty(propName)
                propObj = prop.GetValue(target, Nothing)
                ' 値が存在しない場合、終了
                If propObj Is Nothing Then
                    Return ""
                End If
                ' 値の格納先がString型、またはパスの末尾の場合、処理の終端と判定を行う
                If prop.PropertyType.Name.Equals("String") OrElse pointIndex = -1 Then
                    Return Convert.ToString(propObj)
                Else
                    Dim pathsub As String
                    pathsub = path.Substring(pointIndex + 1)
                    Return GetValueByPath(propObj, pathsub)
                End If

            Catch ex As Exception
            End Try
            ' Reached only after an exception is swallowed; every successful path returns earlier.
            Return ""

        End Function
#End Region

#Region "16進数データを含む文字列を、Mimeデータに変換し返却する"
        '-----------------------------------------------------------------------------------
        '<summary>16進数データを含む文字列を、Mimeデータに変換し返却する</summary>
        '-----------------------------------------------------------------------------------
        Public Shared Function ConvertHexDataToMimeData(ByVal source As String) As String
            Dim curFieldData() As Byte
            Try
                ' An odd-length source gives Nothing, so ToBase64String throws and the result is
                ' "". Non-hex characters also end in "", by the exception from Byte.Parse.
                curFieldData = hexStringToByteArray(source)
                ConvertHexDataToMimeData = Convert.ToBase64String(curFieldData)
                Exit Function
            Catch ex As Exception
            End Try
            ConvertHexDataToMimeData = ""
        End Function
#End Region

#Region "16進数データを含む文字列をByte配列に変換し返却する"
        '-----------------------------------------------------------------------------------
        '<summary>16進数データを含む文字列をByte配列に変換し返却する</summary>
        '-----------------------------------------------------------------------------------
        Public Shared Function hexStringToByteArray(ByVal hexString As String) As Byte()
            Dim retValue() As Byte
            Dim tempByteLength As Integer
            ' Odd length returns Nothing, not an empty array; an empty string passes and yields a
            ' zero-length array.
            If hexString.Length Mod 2 <> 0 Then
                Return Nothing
            End If
            ' For example, "0AFF" has length 4, giving 2 bytes.
            tempByteLength = Convert.ToInt32((hexString.Length) / 2)

            ReDim retValue(tempByteLength - 1)
            For i As Integer = 0 To tempByteLength - 1
                ' Each two-character slice is parsed as hex, e.g. "0A" to 10 and "FF" to 255;
                ' letters may be either case, and no "0x" prefix is allowed. Bad characters throw
                ' here, uncaught.
                retValue(i) = Byte.Parse(hexString.Substring(i * 2, 2), System.Globalization.NumberStyles.AllowHexSpecifier)
            Next
            Return retValue

        End Function
#End Region

    End Class

End Namespace
