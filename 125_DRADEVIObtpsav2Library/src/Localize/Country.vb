Imports System.Runtime.InteropServices
Namespace Localize
''' <summary>
''' Compares the English country name of the system default locale with the constants below,
''' ignoring case. The whole name must match, such as "United States".
''' </summary>
Public Class Country
    ''' <summary>
    ''' 日本。
    ''' </summary>
    Public Const COUNTRY_NAME_JAPAN As String = "Japan"

    ''' <summary>
    ''' 英国
    ''' </summary>
    Public Const COUNTRY_NAME_ENGLAND As String = "United Kingdom"
    ''' <summary>
    ''' ドイツ
    ''' </summary>
    Public Const COUNTRY_NAME_GERMANY As String = "Germany"
    ''' <summary>
    ''' フランス
    ''' </summary>
    Public Const COUNTRY_NAME_FRANCE As String = "France"
    ''' <summary>
    ''' イタリア
    ''' </summary>
    Public Const COUNTRY_NAME_ITALY As String = "Italy"
    ''' <summary>
    ''' スペイン
    ''' </summary>
    Public Const COUNTRY_NAME_SPAIN As String = "Spain"

    ''' <summary>
    ''' 中国。
    ''' </summary>
    Public Const COUNTRY_NAME_CHINA As String = "China"
    ''' <summary>
    ''' 韓国
    ''' </summary>
    Public Const COUNTRY_NAME_KOREA As String = "Korea"
    ''' <summary>
    ''' 台湾
    ''' </summary>
    Public Const COUNTRY_NAME_TAIWAN As String = "Taiwan"

    ''' <summary>
    ''' 米国 。
    ''' </summary>
    Public Const COUNTRY_NAME_US As String = "United States"

    ''' <summary>
    ''' LOCALE_SENGCOUNTRY
    ''' ロケールの国/地域の英語名を取得するためのLCTYPE値。
    ''' </summary>
    Private Const LOCALE_SENGCOUNTRY As Integer = &H1002

    ''' <summary>
    ''' LOCALE_SYSTEM_DEFAULT
    ''' システムの既定のロケール。
    ''' </summary>
    Private Const LOCALE_SYSTEM_DEFAULT As Integer = &H800

    ''' <summary>
    ''' GetLocaleInfoW returns a character count that includes the terminating null, or 0 on
    ''' failure.
    ''' </summary>
    <DllImport("Kernel32.dll", CharSet:=CharSet.Unicode, SetLastError:=True)> _
    Private Shared Function GetLocaleInfoW(ByVal intLocale As Integer, _
        ByVal intLCType As Integer, _
        <[In](), MarshalAs(UnmanagedType.LPWStr)> ByVal strlpLCData As String, _
        ByVal intcchData As Integer) As Integer
    End Function

    ''' <summary>
    ''' システムロケールの国/地域の英語名を取得する。
    ''' </summary>
    ''' <returns>システムロケールの国/地域の英語名。</returns>
    ''' <remarks></remarks>
    Public Function GetLocalName() As String
        ' With a null buffer and size 0, the call returns only the required length. Example:
        ' "Japan" needs 6.
        Dim tmpResult As Integer = GetLocaleInfoW(LOCALE_SYSTEM_DEFAULT, LOCALE_SENGCOUNTRY, Nothing, 0)
        ' A buffer of the reported length, filled with spaces, for the second call to write into.
        Dim tmpStr As String = New String(" "c, tmpResult)
        Dim tmpResult2 As Integer = GetLocaleInfoW(LOCALE_SYSTEM_DEFAULT, LOCALE_SENGCOUNTRY, tmpStr, tmpResult)
        If tmpResult2 <> 0 Then
            ' Drops the terminating null. Example: a length of 6 gives "Japan".
            Return tmpStr.Substring(0, tmpResult - 1)
        Else
            ' An empty string means the second call failed.
            Return String.Empty
        End If
    End Function

    ''' <summary>
    ''' Is it China。
    ''' </summary>
    ''' <returns>If China is returning True.</returns>
    ''' <remarks></remarks>
    Public Function IsChina() As Boolean
        Return IsCountry(COUNTRY_NAME_CHINA)
    End Function

    ''' <summary>
    ''' Is it England。
    ''' </summary>
    ''' <returns>If England is returning True.</returns>
    ''' <remarks></remarks>
    Public Function IsEngland() As Boolean
        Return IsCountry(COUNTRY_NAME_ENGLAND)
    End Function

    ''' <summary>
    ''' Is it France。
    ''' </summary>
    ''' <returns>If France is returning True.</returns>
    ''' <remarks></remarks>
    Public Function IsFrance() As Boolean
        Return IsCountry(COUNTRY_NAME_FRANCE)
    End Function

    ''' <summary>
    ''' Is it Germany。
    ''' </summary>
    ''' <returns>If Germany is returning True.</returns>
    ''' <remarks></remarks>
    Public Function IsGermany() As Boolean
        Return IsCountry(COUNTRY_NAME_GERMANY)
    End Function

    ''' <summary>
    ''' Is it Italy。
    ''' </summary>
    ''' <returns>If Italy is returning True.</returns>
    ''' <remarks></remarks>
    Public Function IsItaly() As Boolean
        Return IsCountry(COUNTRY_NAME_ITALY)
    End Function

    ''' <summary>
    ''' Is it Japan。
    ''' </summary>
    ''' <returns>If Japan is returning True.</returns>
    ''' <remarks></remarks>
    Public Function IsJapan() As Boolean
        Return IsCountry(COUNTRY_NAME_JAPAN)
    End Function

    ''' <summary>
    ''' Is it Korea。
    ''' </summary>
    ''' <returns>If Korea is returning True.</returns>
    ''' <remarks></remarks>
    Public Function IsKorea() As Boolean
        Return IsCountry(COUNTRY_NAME_KOREA)
    End Function

    ''' <summary>
    ''' Is it Spain。
    ''' </summary>
    ''' <returns>If Spain is returning True.</returns>
    ''' <remarks></remarks>
    Public Function IsSpain() As Boolean
        Return IsCountry(COUNTRY_NAME_SPAIN)
    End Function

    ''' <summary>
    ''' Is it Taiwan。
    ''' </summary>
    ''' <returns>If Taiwan is returning True.</returns>
    ''' <remarks></remarks>
    Public Function IsTaiwan() As Boolean
        Return IsCountry(COUNTRY_NAME_TAIWAN)
    End Function

    ''' <summary>
    ''' Is it United States。
    ''' </summary>
    ''' <returns>If United States is returning True.</returns>
    ''' <remarks></remarks>
    Public Function IsUSA() As Boolean
        Return IsCountry(COUNTRY_NAME_US)
    End Function

    ''' <summary>
    ''' Determine whether it is a country。
    ''' </summary>
    ''' <param name="strCountry">Country name.</param>
    ''' <returns>Country is returning True.</returns>
    ''' <remarks></remarks>
    Private Function IsCountry(ByVal strCountry As String) As Boolean
        ' Uses the same two-call length-then-read pattern as GetLocalName.
        Dim tmpResult As Integer = GetLocaleInfoW(LOCALE_SYSTEM_DEFAULT, LOCALE_SENGCOUNTRY, Nothing, 0)
        Dim tmpStr As String = New String(" "c, tmpResult)
        Dim tmpResult2 As Integer = GetLocaleInfoW(LOCALE_SYSTEM_DEFAULT, LOCALE_SENGCOUNTRY, tmpStr, tmpResult)
        If tmpResult2 <> 0 Then
            ' A whole-string match after upper-casing both sides, so partial names never match.
            If tmpStr.Substring(0, tmpResult - 1).ToUpper() = strCountry.ToUpper() Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function
End Class
End Namespace
