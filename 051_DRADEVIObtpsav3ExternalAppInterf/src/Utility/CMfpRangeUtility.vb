' Decides whether a device may be served by testing its system OID and OpenAPI versions against
' include and exclude patterns stored in the registry. The constructor takes a key path under
' HKEY_LOCAL_MACHINE, Init creates four pattern lists and fills them from that key, and CheckRange
' then tests a device against those lists, so Init must run before CheckRange. matchString turns
' each pattern into a regular expression, and LoadMfpRange files registry values into the lists by
' the prefix of their names.
Imports Microsoft.Win32
Imports System.Text.RegularExpressions

Namespace Utility
    Public Class CMfpRangeUtility
        Private m_RootRegistry As String = ""

        ''' <summary>
        ''' Only Init creates these lists. The OID lists are matched against the system OID, and the
        ''' OAP lists against each OpenAPI version.
        ''' </summary>
        Private m_OIDIncludeList As System.Collections.Specialized.StringCollection
        Private m_OIDExcludeList As System.Collections.Specialized.StringCollection
        Private m_OAPIncludeList As System.Collections.Specialized.StringCollection
        Private m_OAPExcludeList As System.Collections.Specialized.StringCollection

        Public Sub New(ByVal _RootRegistry As String)
            m_RootRegistry = _RootRegistry
        End Sub

        Public Sub Init()

            ' An empty root path leaves the lists unset and skips registry loading.
            If m_RootRegistry.Equals("") Then Return

            m_OIDIncludeList = New System.Collections.Specialized.StringCollection
            m_OIDExcludeList = New System.Collections.Specialized.StringCollection
            m_OAPIncludeList = New System.Collections.Specialized.StringCollection
            m_OAPExcludeList = New System.Collections.Specialized.StringCollection

            LoadMfpRange()

        End Sub

        '出力処理可否チェック
        Public Function CheckRange(ByVal _SysOID As String, ByVal _OpenApiVersion As String) As Boolean

            ' The device passes when the OID or any OpenAPI version hits an include pattern and
            ' nothing hits an exclude pattern; each list scan stops at its first match.
            Dim OIDInclude As Boolean = False
            Dim OIDExclude As Boolean = False
            Dim OAPInclude As Boolean = False
            Dim OAPExclude As Boolean = False

            '存在チェック
            For Each oid As String In m_OIDIncludeList
                If matchString(_SysOID, oid) Then
                    OIDInclude = True

                    Exit For
                End If
            Next

            For Each oid As String In m_OIDExcludeList
                If matchString(_SysOID, oid) Then
                    OIDExclude = True

                    Exit For
                End If
            Next

            ' A missing or blank version string leaves both OAP flags False, so only the OID lists
            ' decide.
            If _OpenApiVersion IsNot Nothing AndAlso Not "".Equals(_OpenApiVersion.Trim) Then

                Dim ApiCount As Integer = 0

                ' Versions are separated by semicolons, e.g. "3.1;4.0" gives two entries, and each
                ' is tried against the include list until one matches.
                Dim ApiArray() As String = _OpenApiVersion.Split(";"c)
                ApiCount = ApiArray.Length

                For Each apiVer As String In ApiArray

                    If Not OAPInclude Then
                        For Each oid As String In m_OAPIncludeList
                            If matchString(apiVer, oid) Then
                                OAPInclude = True

                                Exit For
                            End If
                        Next
                    End If

                    ' Version exclude patterns apply only when exactly one version is given; with
                    ' "3.1;4.0" OAPExclude stays False.
                    If ApiCount = 1 AndAlso Not OAPExclude Then
                        For Each oid As String In m_OAPExcludeList
                            If matchString(apiVer, oid) Then
                                OAPExclude = True

                                Exit For
                            End If
                        Next
                    End If

                Next

            End If

            If OAPInclude OrElse OIDInclude Then
                If Not OAPExclude AndAlso Not OIDExclude Then
                    Return True
                End If
            End If

            Return False

        End Function

        Private Function matchString(ByVal target As String, ByVal range As String) As Boolean

            Dim matchResult As Boolean

            Dim RegexPattern As String

            RegexPattern = range.Replace("*", "[0-9]{1,}")
            RegexPattern = RegexPattern.Replace(".", "\.")

            If RegexPattern.StartsWith("^") Then
                '中級以降に追加になったOIDが降級で動作可能とするため
                '例　 ^1.3.6.1.4.1.18334.1.231.3 
                '＝　((1.3.6.1.4.1.18334.1.231.3)と(1.3.6.1.4.1.18334.1.231.3.99.)のみを許可)
                '⇒  ((1.3.6.1.4.1.18334.1.231.3 )と(1.3.6.1.4.1.18334.1.231.3.99.)と （1.3.6.1.4.1.18334.1.231.3 .99)を許可)

                RegexPattern = "^" & RegexPattern
                ' With no $ anchor, a pattern that starts with ^ accepts any target beginning with
                ' the prefix; "^1.2" matches "1.2", "1.2.99" and also "1.23".
                RegexPattern = RegexPattern & "[0-9.]*"
            Else
                ' Without a leading ^, the whole target must match the pattern.
                RegexPattern = "^" & RegexPattern
                RegexPattern = RegexPattern & "$"
            End If

            matchResult = Regex.IsMatch(target, RegexPattern)

            Return matchResult

        End Function

        ''' <summary>
        ''' Reads each value of every subkey under the root key, casts its data to String and files
        ''' it by name prefix, so OIDInclude1 and OIDInclude2 both land in the OID include list.
        ''' </summary>
        Private Sub LoadMfpRange()
            Dim LocalKey As RegistryKey = Registry.LocalMachine
            Using regRootKey As RegistryKey = LocalKey.OpenSubKey(m_RootRegistry)

            For Each regApp As String In regRootKey.GetSubKeyNames
                Using appKey As RegistryKey = regRootKey.OpenSubKey(regApp)

                If appKey IsNot Nothing Then
                    Dim rangeString As String
                    Dim rangeType As ValueType

                    For Each valueName As String In appKey.GetValueNames
                        rangeString = DirectCast(appKey.GetValue(valueName), String)

                        rangeType = getValueType(valueName)

                        Select Case rangeType
                            Case ValueType.OIDInclude
                                m_OIDIncludeList.Add(rangeString)
                            Case ValueType.OIDExclude
                                m_OIDExcludeList.Add(rangeString)
                            Case ValueType.OAPInclude
                                m_OAPIncludeList.Add(rangeString)
                            Case ValueType.OAPExclude
                                m_OAPExcludeList.Add(rangeString)
                        End Select

                    Next
                End If
                End Using
            Next
            End Using
        End Sub

        Private Enum ValueType

            OIDInclude
            OIDExclude
            OAPInclude
            OAPExclude
            NotMatch

        End Enum

        ''' <summary>
        ''' Maps a value name to its list by prefix; null, empty or other names give NotMatch, and
        ''' LoadMfpRange ignores those values.
        ''' </summary>
        Private Function getValueType(ByVal valueName As String) As ValueType

            If valueName Is Nothing OrElse "".Equals(valueName) Then Return ValueType.NotMatch

            If valueName.StartsWith("OIDInclude") Then Return ValueType.OIDInclude
            If valueName.StartsWith("OIDExclude") Then Return ValueType.OIDExclude
            If valueName.StartsWith("OAPInclude") Then Return ValueType.OAPInclude
            If valueName.StartsWith("OAPExclude") Then Return ValueType.OAPExclude

            Return ValueType.NotMatch

        End Function

    End Class
End Namespace
