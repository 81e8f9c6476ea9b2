' Looks up the reading of a text by asking the IME of a given window for a reverse conversion.
' GetFurigana takes the window's input context and the current thread's keyboard layout. It calls
' ImmGetConversionList twice: first to learn the buffer size, then to fill an unmanaged buffer. It
' reads the header through CANDIDATELIST and decodes the first candidate string, and the context
' is always released in Finally.
Imports System.Runtime.InteropServices

Public Class CIme32

    Private Const GCL_REVERSECONVERSION As Integer = 2

    <DllImport("Imm32.dll")> _
    Private Shared Function ImmGetContext(ByVal hWnd As IntPtr) As IntPtr
    End Function
    <DllImport("User32.dll")> _
    Private Shared Function GetKeyboardLayout(ByVal idThread As Integer) As IntPtr
    End Function
    <DllImport("Imm32.dll")> _
    Private Shared Function ImmGetConversionList(ByVal hKL As IntPtr, ByVal hIMC As IntPtr, ByVal lpSrc As [String], ByVal lpDst As IntPtr, ByVal dwBufLen As Integer, ByVal uFlag As Integer) As Integer
    End Function
    <DllImport("Imm32.dll")> _
    Private Shared Function ImmReleaseContext(ByVal hWnd As IntPtr, ByVal hIMC As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' 保存操作用
    ''' </summary>
    Public Function GetFurigana(ByVal handle As IntPtr, ByVal AText As String) As String
        Dim context As IntPtr = IntPtr.Zero
        Try
            Dim data As [Byte]()
            Dim memData As IntPtr
            Dim dwSize As Integer
            Dim resultSTR As [String]
            ' ウィンドウのコンテキストの取得
            context = CIme32.ImmGetContext(handle)
            ' キーボードレイアウトの取得
            Dim layout As IntPtr = CIme32.GetKeyboardLayout(0)
            Dim data1 As New CANDIDATELIST()
            ' 構造体のサイズの取得 (詳細はMSDNを参照)
            dwSize = CIme32.ImmGetConversionList(layout, context, AText, IntPtr.Zero, _
                                           0, GCL_REVERSECONVERSION)

            memData = Marshal.AllocHGlobal(dwSize)  ' バッファの取得
            ' 文字列の逆変換
            CIme32.ImmGetConversionList(layout, context, AText, memData, _
                                       dwSize, GCL_REVERSECONVERSION)
            ' dataへのコピー
            Marshal.PtrToStructure(memData, data1)
            ' 文字列部分の取得
            data = New [Byte](dwSize) {}
            ' The array has dwSize + 1 elements and only dwSize bytes are copied, so the last byte
            ' stays zero.
            Marshal.Copy(memData, data, 0, dwSize)
            ' バッファの解放
            Marshal.FreeHGlobal(memData)
            ' 文字列の末端から4バイトを検索
            Dim searchLen As Integer = data1.dwOffset
            ' With dwSize 40 and dwOffset 32, this decodes 41 - 32 - 3 = 6 bytes, starting where
            ' the first candidate string begins.
            resultSTR = System.Text.Encoding.Default.GetString(data, searchLen, data.Length - searchLen - 3)
            ' The split stops the reading at a null char or a full-width space.
            Dim separator As Char() = CType(vbNullChar & New [String]("　".ToCharArray()), Char())
            Dim fStrs As String() = resultSTR.Split(separator)
            ' 文字列を返す
            Return fStrs(0)
        Catch ex As Exception
            ' Any failure during conversion yields Nothing instead of an exception.
            Return Nothing
        Finally
            If context <> IntPtr.Zero Then
                CIme32.ImmReleaseContext(handle, context)
            End If
        End Try
    End Function

    ''' <summary>
    ''' Sequential layout maps the seven 4-byte fields onto the buffer header in order, so dwOffset
    ''' comes from bytes 24 to 27.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Private Class CANDIDATELIST
        Public dwSize As Integer
        Public dwStyle As Integer
        Public dwCount As Integer
        Public dwSelection As Integer
        Public dwPageStart As Integer
        Public dwPageSize As Integer
        Public dwOffset As Integer
        Public Sub New()
        End Sub
    End Class

End Class
