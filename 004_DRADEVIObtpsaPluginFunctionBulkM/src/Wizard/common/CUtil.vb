' Shared helpers for a Windows Forms wizard: a shell dialog for picking a network folder or
' computer, loading an X.509 certificate from a binary or PEM-style text file, reading the "E="
' part of a certificate subject string, hex-encoding bytes, finding the value several items share,
' and preparing forms' link labels, fonts and UI culture. The methods do not call each other
' except inside GetCertFromFile and InitFormStyle. The one shared field is a default font,
' captured once by the shared constructor and read by InitFont. InitFormStyle fixes link areas
' first, then fonts, then runs the culture fallback.
Imports System.Text
Imports System.Security.Cryptography.X509Certificates

Namespace Wizard.common
Public Class CUtil
    Public Enum FunctinLimitTypeEnum
        Type1 = 0
        Type2
        Mixed
    End Enum

    Public Enum GET_NETWORK_FOLDER
        NETWORK_FOLDER = 0
        NETWORK_COMPUTER
    End Enum

    Public Enum e_LatinStatus
        LATIN_NONE = 0
        LATIN_INCLUDE
        LATIN_ALL
    End Enum

    Public Enum e_DigitsStatus
        DIGITS_EIGHT_ALL = 0
        DIGITS_SEVEN_ALL
        DIGITS_IRREGULARITY
    End Enum

    Public Enum E_AccessStatus
        E_STATUS_WRITE_NG_USER = -9
        E_STATUS_READ_NG_USER = -8
        E_STATUS_WRITE_NG_TRACK = -7
        E_STATUS_READ_NG_TRACK = -6
        E_STATUS_WRITE_NG_ABBR = -5
        E_STATUS_READ_NG_ABBR = -4
        E_STATUS_OK = 0
        E_STATUS_AUTHMODE_ERROR = 81
        E_STATUS_DONT_SUPPORT_ABBR = 80
        E_STATUS_AUTHMODE_NOT_DEVICE = 82
    End Enum

    ''' <summary>
    ''' Field order follows the shell's browse-info structure, which is passed ByRef to
    ''' SHBrowseForFolder; handles and pointers are held as Integer.
    ''' </summary>
    Private Structure BROWSE_INFO
        Dim hwndOwner As Integer
        Dim pidlRoot As Integer
        Dim pszDisplayName As String
        Dim lpszTitle As String
        Dim ulFlags As Integer
        Dim lpfn As Integer
        Dim lParam As Integer
        Dim iImage As Integer
    End Structure
    ''' <summary>
    ''' The "A" aliases select the ANSI entry points, so String arguments and fields are marshalled
    ''' as ANSI text.
    ''' </summary>
    Private Declare Function SHBrowseForFolder Lib "shell32.dll" _
    Alias "SHBrowseForFolderA" (ByRef lpBROWSEINFO As BROWSE_INFO) As Integer

    Private Declare Function SHGetPathFromIDList Lib "shell32.dll" _
    Alias "SHGetPathFromIDListA" _
    (ByVal pIDL As Integer, ByVal pszPath As String) As Integer

    ''' <summary>
    ''' Frees the item-ID list that SHBrowseForFolder returns.
    ''' </summary>
    Private Declare Sub CoTaskMemFree Lib "ole32" (ByVal pv_Renamed As Integer)

    Private Const CSIDL_DESKTOP As Short = &H0
    Private Const CSIDL_PROGRAMS As Short = &H2
    Private Const CSIDL_CONTROLS As Short = &H3
    Private Const CSIDL_PRINTERS As Short = &H4
    Private Const CSIDL_PERSONAL As Short = &H5
    Private Const CSIDL_FAVORITES As Short = &H6
    Private Const CSIDL_STARTUP As Short = &H7
    Private Const CSIDL_RECENT As Short = &H8
    Private Const CSIDL_SENDTO As Short = &H9
    Private Const CSIDL_BITBUCKET As Short = &HA
    Private Const CSIDL_STARTMENU As Short = &HB
    Private Const CSIDL_DESKTOPDIRECTORY As Short = &H10
    Private Const CSIDL_DRIVES As Short = &H11
    Private Const CSIDL_NETWORK As Short = &H12
    Private Const CSIDL_NETHOOD As Short = &H13
    Private Const CSIDL_FONTS As Short = &H14
    Private Const CSIDL_TEMPLATES As Short = &H15

    Private Const BIF_RETURNONLYFSDIRS As Short = &H1
    Private Const BIF_DONTGOBELOWDOMAIN As Short = &H2
    Private Const BIF_STATUSTEXT As Short = &H4
    Private Const BIF_RETURNFSANCESTORS As Short = &H8
    Private Const BIF_BROWSEFORCOMPUTER As Short = &H1000
    Private Const BIF_BROWSEFORPRINTER As Short = &H2000
    Private Const BIF_BROWSEINCLUDEFILES As Short = &H4000

    Public Const CERT_MAX_SIZE As Integer = 8192

    ''' <summary>
    ''' Returns True only when the user picks an item and writes the choice to strRet. On cancel, or
    ''' on any exception (which is swallowed), it returns False and strRet is left unchanged.
    ''' </summary>
    Public Shared Function GetNetworkFolder(ByVal strDialogExplanation As String, _
                                            ByVal lnghWnd As Integer, _
                                            ByVal lngFC As GET_NETWORK_FOLDER, _
                                            ByRef strRet As String) As Boolean
        Try
            GetNetworkFolder = False
            Dim strFolderPath As String
            Dim ptrToName As Integer
            Dim stBrowseInfo As BROWSE_INFO
            With stBrowseInfo
                .hwndOwner = lnghWnd
                ' The dialog's root is set from CSIDL_NETWORK, so browsing starts at the network
                ' node.
                .pidlRoot = CSIDL_NETWORK
                ' Prefilled with 255 spaces so the dialog has a buffer to write the chosen item's
                ' display name into.
                .pszDisplayName = New String(" "c, 255)
                .lpszTitle = strDialogExplanation
                ' NETWORK_FOLDER limits the choice to file-system directories; any other value
                ' asks for a computer.
                If lngFC = GET_NETWORK_FOLDER.NETWORK_FOLDER Then
                    .ulFlags = BIF_RETURNONLYFSDIRS
                Else
                    .ulFlags = BIF_BROWSEFORCOMPUTER
                End If
                .lpfn = 0
                .lParam = 0
                .iImage = 0
            End With

            ' Zero means the dialog was cancelled.
            ptrToName = SHBrowseForFolder(stBrowseInfo)

            If ptrToName <> 0 Then
                Dim intRet As Integer
                strFolderPath = New String(" "c, 255)
                intRet = SHGetPathFromIDList(ptrToName, strFolderPath)
                ' Freed as soon as the path has been copied out, so ptrToName must not be used
                ' after this.
                CoTaskMemFree(ptrToName)

                Dim strDisplayName As String
                Dim strReturnValue As String

                ' A leading NUL counts as empty. The file-system path is preferred, and the
                ' display name is used only when the path is empty.
                If stBrowseInfo.pszDisplayName.Chars(0) = Chr(0) Then
                    strDisplayName = ""
                Else
                    strDisplayName = stBrowseInfo.pszDisplayName
                End If
                If strFolderPath.Chars(0) = Chr(0) Then
                    strReturnValue = ""
                Else
                    strReturnValue = strFolderPath
                End If
                If strReturnValue = "" Then
                    strRet = strDisplayName.Trim()
                Else
                    strRet = strReturnValue.Trim()
                End If
                GetNetworkFolder = True
            End If

        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' First tries CreateFromCertFile. On a CryptographicException it reads the raw bytes: if all
    ''' of them are at most 0x7E, the text from the BEGIN marker is stripped of both markers and
    ''' base64-decoded; otherwise the bytes are used as they are. Any failure yields Nothing.
    ''' </summary>
    Public Overloads Shared Function GetCertFromFile(ByVal fileName As String) As X509Certificate
        Dim x509 As System.Security.Cryptography.X509Certificates.X509Certificate = Nothing
        Dim sr As System.IO.FileStream = Nothing
        Dim byteArr() As Byte
        Dim fileSize As Integer

        Try
            x509 = System.Security.Cryptography.X509Certificates.X509Certificate.CreateFromCertFile(fileName)
            Return x509

        Catch cre As System.Security.Cryptography.CryptographicException
            Try
                sr = New System.IO.FileStream(fileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)

                ' Length is a Long, so files longer than Integer.MaxValue are refused before the
                ' conversion.
                If sr.Length > Integer.MaxValue Then
                    Return Nothing
                Else
                    fileSize = Convert.ToInt32(sr.Length)
                    byteArr = New Byte(fileSize - 1) {}
                    fileSize = sr.Read(byteArr, 0, fileSize)
                    If isBase64Bytes(byteArr) Then
                        Dim strCertName As String = System.Text.Encoding.ASCII.GetString(byteArr)
                        ' If the marker is absent, IndexOf gives -1, Substring throws, and the
                        ' inner catch leaves x509 as Nothing. Line breaks between the markers are
                        ' whitespace, which Convert.FromBase64String ignores.
                        Dim index = strCertName.IndexOf("-----BEGIN CERTIFICATE-----")
                        Dim strRet As StringBuilder = New StringBuilder(strCertName.Substring(index))
                        strRet.Replace("-----BEGIN CERTIFICATE-----", "")
                        strRet.Replace("-----END CERTIFICATE-----", "")
                        byteArr = Convert.FromBase64String(strRet.ToString)
                    End If
                    x509 = New System.Security.Cryptography.X509Certificates.X509Certificate(byteArr)
                    Return x509
                End If

            Catch e As Exception
            Finally
                ' Runs on every path, including the early Return statements, so the stream is
                ' always closed.
                If sr IsNot Nothing Then
                    sr.Close()
                End If
                sr = Nothing
            End Try
        Catch e As Exception
        End Try

        Return x509
    End Function

    ''' <summary>
    ''' Tests only that no byte is above 0x7E, so any ASCII text passes. A DER file fails at its
    ''' first high byte; for example 0x30 0x82 fails at 0x82. An empty array gives False.
    ''' </summary>
    Private Shared Function isBase64Bytes(ByVal target() As Byte) As Boolean
        If target.Length = 0 Then
            Return False
        End If
        For Each v As Byte In target
            If v > &H7E Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Returns the certificate or Nothing. After a CryptographicException, control falls through to
    ''' the final Return, where x509 is still Nothing.
    ''' </summary>
    Private Shared Function isX509Certificate(ByVal fileName As String) As X509Certificate
        Dim x509 As X509Certificate = Nothing
        Try
            x509 = X509Certificate.CreateFromCertFile(fileName)
            Return x509
        Catch cre As System.Security.Cryptography.CryptographicException
        Catch e As Exception
            Return Nothing
        Finally
        End Try
        Return x509
    End Function

    ''' <summary>
    ''' Splits the subject on commas, then each part on "=". It returns the value of the first part
    ''' whose key, trimmed and upper-cased, is "E". For example, "CN=A, E=B" gives "B". Parts with
    ''' no "=" or more than one are skipped, the value is not trimmed, and a null argument throws
    ''' inside the Try and gives "".
    ''' </summary>
    Public Shared Function GetMailAddressFromCertName(ByVal cert As String) As String
        Dim strArr() As String
        Dim strArr2() As String
        Dim strmaillist As System.Collections.Hashtable = New System.Collections.Hashtable

        Try
            strArr2 = cert.Split(",")
            For Each strTarget As String In strArr2
                strArr = strTarget.Split("=")
                If strArr.Length = 2 Then
                    If "E".Equals(strArr(0).Trim.ToUpper) Then
                        GetMailAddressFromCertName = strArr(1)
                        Return GetMailAddressFromCertName
                    End If
                End If
            Next
            Return ""
        Catch ex As Exception
            Return ""
        Finally

        End Try
    End Function


    ''' <summary>
    ''' The text all items give alike (Nothing counts as ""), "" where they differ or there are
    ''' none: what an editor of several entries shows for one field.
    ''' </summary>
    Public Shared Function CommonValue(ByVal items As IEnumerable, ByVal textOf As Func(Of Object, String)) As String
        ' found stays Nothing until the first item is seen. For example, "a","a" gives "a", while
        ' "a" and Nothing give "" because Nothing is compared as "".
        Dim found As String = Nothing
        For Each item As Object In items
            Dim text As String = If(textOf(item), "")
            If found Is Nothing Then
                found = text
            ElseIf found <> text Then
                Return ""
            End If
        Next
        Return If(found, "")
    End Function

    ''' <summary>
    ''' Two uppercase hex digits per byte, with no separator; for example {&amp;H0A, &amp;HFF} gives
    ''' "0AFF". Nothing or an empty array gives "".
    ''' </summary>
    Public Shared Function ConvByteArrayToHexString(ByVal arr() As Byte) As String
        Dim strRet As StringBuilder = New StringBuilder

        If arr Is Nothing OrElse arr.Length = 0 Then
            Return ""
        End If

        For i As Integer = 0 To arr.Length - 1
            strRet.Append(arr(i).ToString("X2"))
        Next
        Return strRet.ToString
    End Function

    ''' <summary>
    ''' Walks from the installed UI culture up through its parents, looking for a folder with the
    ''' culture's name under the startup path. If a folder is found, the culture is left unchanged.
    ''' If the next parent is the invariant culture (empty name), the UI culture is switched to
    ''' "en". For example, ja-JP checks "ja-JP", then "ja", then falls back.
    ''' </summary>
    Public Shared Sub InitCulture(ByVal target As Form)
        Dim ci As System.Globalization.CultureInfo = My.Computer.Info.InstalledUICulture

        While (True)
            Dim strDir As String = System.IO.Path.Combine(System.Windows.Forms.Application.StartupPath, ci.Name)
            If System.IO.Directory.Exists(strDir) Then
                Exit While
            End If
            If ci.Parent.Name.Equals("") Then
                My.Application.ChangeUICulture("en")
                Exit While
            End If
            ci = ci.Parent
        End While

    End Sub

    ''' <summary>
    ''' Link areas are fixed first, then fonts; the culture step repeats InitCulture's walk.
    ''' </summary>
    Public Shared Sub InitFormStyle(ByVal target As Form)
        initHelpLinkLabelArea(target.Controls)

        InitFont(target.Controls)

        Dim ci As System.Globalization.CultureInfo = My.Computer.Info.InstalledUICulture

        While (True)
            Dim strDir As String = System.IO.Path.Combine(System.Windows.Forms.Application.StartupPath, ci.Name)
            If System.IO.Directory.Exists(strDir) Then
                Exit While
            End If
            If ci.Parent.Name.Equals("") Then
                My.Application.ChangeUICulture("en")
                Exit While
            End If
            ci = ci.Parent
        End While
    End Sub

    ''' <summary>
    ''' Set once by the shared constructor. If reading Control.DefaultFont throws, it stays Nothing
    ''' and InitFont does nothing.
    ''' </summary>
    Private Shared defaultFont As Drawing.Font
    Shared Sub New()
        Try
            defaultFont = Control.DefaultFont
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Gives every control in the tree the default font's family and size while keeping its own
    ''' style, such as bold. It recurses through each control's children.
    ''' </summary>
    Public Shared Sub InitFont(ByVal targetList As System.Windows.Forms.Control.ControlCollection)
        If targetList Is Nothing Then
            Exit Sub
        End If
        If defaultFont Is Nothing Then
            Exit Sub
        End If

        For Each target As Control In targetList
            Dim fontStyles As FontStyle = target.Font.Style

            target.Font = New Font(defaultFont, fontStyles)
            InitFont(target.Controls)
        Next
    End Sub

    ''' <summary>
    ''' Makes each LinkLabel's link span its whole text. Only controls that are not LinkLabels are
    ''' searched for nested controls.
    ''' </summary>
    Private Shared Sub initHelpLinkLabelArea(ByVal targetList As System.Windows.Forms.Control.ControlCollection)
        If targetList Is Nothing Then
            Exit Sub
        End If

        For Each target As Control In targetList
            If TypeOf target Is LinkLabel Then
                Dim link As LinkLabel = target
                link.LinkArea = New System.Windows.Forms.LinkArea(0, link.Text.Length)
            Else
                initHelpLinkLabelArea(target.Controls)
            End If
        Next
    End Sub

End Class
End Namespace
