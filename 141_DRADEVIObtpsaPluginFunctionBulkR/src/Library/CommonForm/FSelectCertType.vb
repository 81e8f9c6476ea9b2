' Lets the user pick a certificate category through the rdo controls and load a .cer file, which
' may hold DER data or a Base64 block wrapped in BEGIN/END CERTIFICATE lines. The OK handler loads
' the file and rejects certificates whose raw data is over 8192 bytes. It then shows a detail form
' built from the issuer, the subject, the category and the validity period. The certificate is
' stored and the form closes with OK only when that detail form returns OK, so callers should read
' CertType and CertData after an OK result. Issuer and subject text is split on commas outside
' quotes by fSplit2 and regrouped by MakeIssuserSubject.
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Namespace Library.CommonForm

Public Class FSelectCertType
    ''' <summary>
    ''' Both messages are read from resources once, when the form is built, and are reused for every
    ''' failure path in the OK handler.
    ''' </summary>
    Private ErrorMsgLoadFile As String = CResourceUtility.GetResourceMessage("ErrorCertFile")
    Private ErrorMsgFileSize As String = CResourceUtility.GetResourceMessage("ErrorCertSize")


    ''' <summary>
    ''' Every failure or refusal below sets DialogResult to Cancel and closes the form, so the
    ''' caller only sees OK after all checks and the detail form have passed.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Dim obfOpen As New OpenFileDialog
        Dim CertFilePath As String = ""
        Try
            With obfOpen
                .DefaultExt = ".cer"
                .Filter = "(*.cer)|*.cer"
                .InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
                ' Cancelling the file choice cancels this form as well.
                If .ShowDialog(Me) = System.Windows.Forms.DialogResult.Cancel Then
                    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                    Me.Close()
                    Exit Sub
                End If
                CertFilePath = .FileName
            End With
        Catch ex As Exception
        Finally
            obfOpen.Dispose()
            obfOpen = Nothing
        End Try
        ' The path stays empty if the dialog code threw, because the Catch above swallows the
        ' error. That case is treated as a cancel.
        If CertFilePath.Equals("") Then
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
            Exit Sub
        End If
        Dim tmpCert As X509Certificate
        Dim myBase64 As Boolean = False
        tmpCert = Nothing
        Try
            ' A file that is not DER raises CryptographicException here, and that case only sets
            ' the flag so the Base64 path below can retry. Any other exception ends the form with
            ' the load error.
            tmpCert = X509Certificate.CreateFromCertFile(CertFilePath)
        Catch CE As System.Security.Cryptography.CryptographicException
            myBase64 = True
        Catch ex As Exception
            MessageBox.Show(ErrorMsgLoadFile, CConst.MessageBoxTitle, _
                      MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
            Exit Sub
        End Try
        Try
            If myBase64 = True Then
                Dim fst As System.IO.FileStream
                fst = New System.IO.FileStream(CertFilePath, IO.FileMode.Open, IO.FileAccess.Read)
                Dim i As Integer = CInt(fst.Length)
                Dim byteCertData(0 To i - 1) As Byte
                i = fst.Read(byteCertData, 0, i)
                fst.Close()
                ' The whole file is decoded as ASCII. Text before the BEGIN marker is cut off and
                ' both markers are removed, which leaves Base64 broken by line breaks that
                ' Convert.FromBase64String skips as whitespace. If the marker is absent, IndexOf
                ' gives -1, Substring throws, and the outer Catch reports the load error.
                Dim strData As String = System.Text.Encoding.ASCII.GetString(byteCertData)
                Dim iPos As Integer = strData.IndexOf("-----BEGIN CERTIFICATE-----")
                Dim sb As StringBuilder
                sb = New StringBuilder(strData.Substring(iPos))
                sb.Replace("-----BEGIN CERTIFICATE-----", "")
                sb.Replace("-----END CERTIFICATE-----", "")
                byteCertData = Convert.FromBase64String(sb.ToString)
                tmpCert = Nothing
                tmpCert = New X509Certificate(byteCertData)
            End If
            ' The encoded certificate may be at most 8192 bytes. For example, a 9000-byte
            ' certificate gets the size message and the form cancels.
            If tmpCert.GetRawCertData.Length > 8192 Then
                MessageBox.Show(ErrorMsgFileSize, CConst.MessageBoxTitle, _
                  MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                Me.Close()
                Exit Sub
            End If

            ' Each Exit Sub inside the Try below still runs its Finally, so the detail form is
            ' disposed on every path.
            Dim shwCert As FShowCertInfoDetail = New FShowCertInfoDetail(FShowCertInfoDetail.DialogType.ShowAdd)
            Try
                With shwCert
                    .Issuer = MakeIssuserSubject(tmpCert.Issuer)
                    .Subject = MakeIssuserSubject(tmpCert.Subject)
                    .CertType = myCertType
                    .Term = tmpCert.GetEffectiveDateString & " - " & tmpCert.GetExpirationDateString
                    .txtExUsage.Enabled = False
                    .lblExUsage.Enabled = False
                    ' Declining in the detail form cancels this form too, and myCert is left
                    ' unset.
                    If .ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
                        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                        Me.Close()
                        Exit Sub
                    End If
                End With
            Catch ex As Exception
                MessageBox.Show(ErrorMsgLoadFile, CConst.MessageBoxTitle, _
                                 MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                Me.Close()
                Exit Sub
            Finally
                shwCert.Dispose()
                shwCert = Nothing
            End Try
        Catch ex As Exception
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            MessageBox.Show(ErrorMsgLoadFile, CConst.MessageBoxTitle, _
                 MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Me.Close()
            Exit Sub
        End Try

        ' myCert is assigned only here, after the size check and the detail form have passed. On
        ' any cancel path CertData keeps its earlier value.
        If Not tmpCert Is Nothing Then
            Me.myCert = tmpCert
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub FSelectCertType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        CFormUtility.SetCommonFormStyle(Me, ToolTip1)
        CFormUtility.InitFont(Me.Controls)

        ' Root is the category reported until one of the option handlers runs.
        Me.myCertType = "Root"
    End Sub


    ''' <summary>
    ''' Holds one of the fixed strings written by the handlers below. It is passed unchanged to the
    ''' detail form and to callers through CertType.
    ''' </summary>
    Private myCertType As String

    Public ReadOnly Property CertType() As String
        Get
            Return Me.myCertType
        End Get
    End Property

    ''' <summary>
    ''' Each handler writes only when its control becomes checked, so the unchecked event of the
    ''' option chosen before cannot overwrite the new value.
    ''' </summary>
    Private Sub rdoRoot_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoRoot.CheckedChanged
        If rdoRoot.Checked Then
            Me.myCertType = "Root"
        End If
    End Sub

    Private Sub rdoIntermediate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoIntermediate.CheckedChanged
        If rdoIntermediate.Checked Then
            Me.myCertType = "Intermediate"
        End If
    End Sub

    Private Sub rdoEntity_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoEntity.CheckedChanged
        If rdoEntity.Checked Then
            Me.myCertType = "Entity"
        End If
    End Sub

    Private Sub rdoUntrusted_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoUntrusted.CheckedChanged
        If rdoUntrusted.Checked Then
            Me.myCertType = "Untrusted"
        End If
    End Sub

    Private myCert As X509Certificate
    Public ReadOnly Property CertData() As X509Certificate
        Get
            Return Me.myCert
        End Get
    End Property

    ''' <summary>
    ''' Splits myString on mySeparator but skips separators that fall between a pair of myChar
    ''' quotes. Quotes are kept in the fields. The comparison is case-sensitive by default.
    ''' </summary>
    Public Function fSplit2(ByRef myString As String, Optional ByRef mySeparator As String = ",", _
                                 Optional ByVal myChar As String = """", _
                                 Optional ByVal myCompare As Microsoft.VisualBasic.CompareMethod = CompareMethod.Binary) As String()
        Dim alData() As String
        Dim sngPoint As Integer
        Dim intArrayPoint As Integer
        Dim intSepCharct As Integer
        Dim intSepPointer As Integer
        Dim intCharPointer As Integer

        ' Any exception leaves the function returning Nothing, which MakeIssuserSubject checks
        ' for.
        Try

            sngPoint = 1

            intArrayPoint = 0
            intSepCharct = Len(mySeparator)
            intSepPointer = InStr(sngPoint, myString, mySeparator, myCompare)
            intCharPointer = InStr(sngPoint, myString, myChar, myCompare)

            While intSepPointer > 0

                ' With no quote left, the quote position is set to the end of the string so that
                ' the separator is taken as a field boundary.
                If intCharPointer = 0 Then intCharPointer = Len(myString)

                ' A quote earlier than the separator, and not right before it, opens a quoted
                ' section, so the code jumps to the closing quote and finds the next separator
                ' after it. For CN="a,b", O=x: the quote at 4 precedes the comma at 6, the closing
                ' quote is at 8 and the next comma is at 9, so the first field is CN="a,b".
                If intCharPointer < intSepPointer - 1 Then
                    intCharPointer = InStr(intCharPointer + 1, myString, myChar, myCompare)
                    intSepPointer = InStr(intCharPointer + 1, myString, mySeparator, myCompare)
                Else
                    ReDim Preserve alData(intArrayPoint)
                    alData(intArrayPoint) = Mid(myString, sngPoint, intSepPointer - sngPoint)
                    intArrayPoint = intArrayPoint + 1
                    ' The start moves past the whole separator, so separators longer than one
                    ' character also work.
                    sngPoint = intSepPointer + intSepCharct
                    intSepPointer = InStr(sngPoint, myString, mySeparator, myCompare)
                    intCharPointer = InStr(sngPoint, myString, myChar, myCompare)

                End If

            End While
            ' Whatever follows the last separator becomes the final field. Input with no separator
            ' gives a one-element array, and empty input gives one empty string.
            ReDim Preserve alData(intArrayPoint)
            alData(intArrayPoint) = Mid(myString, sngPoint, Len(myString) - sngPoint + 1)
            fSplit2 = alData

        Catch excpError As System.Exception
        End Try

    End Function

    ''' <summary>
    ''' Turns a comma-separated name such as a certificate's Issuer or Subject into six labelled
    ''' lines. Repeated keys are joined with commas.
    ''' </summary>
    Private Function MakeIssuserSubject(ByVal sSource As String) As String

        Dim iPos As Integer = -1
        Dim strOut As StringBuilder
        strOut = New StringBuilder
        Dim sCN As String = ""
        Dim sO As String = ""
        Dim sOU As String = ""
        Dim sLocality As String = ""
        Dim sState As String = ""
        Dim sCountry As String = ""


        Dim myData() As String = Nothing

        myData = fSplit2(sSource)
        If myData Is Nothing Then Return ""


        For i As Integer = 0 To myData.Length - 1

            ' LTrim removes the space that follows each comma in the name text.
            myData(i) = LTrim(myData(i))
            ' Keys are tried in the order CN, O, OU, L, S, ST, C, and the first match wins. The
            ' first two or three characters of the part are then dropped as the key.
            iPos = InStr(myData(i), "CN=")
            If iPos > 0 Then
                If sCN.Length > 0 Then
                    sCN += "," + myData(i).Substring(3, myData(i).Length - 3)
                Else
                    sCN = myData(i).Substring(3, myData(i).Length - 3)
                End If
            Else
                iPos = InStr(myData(i), "O=")
                If iPos > 0 Then
                    If sO.Length > 0 Then
                        sO += "," + myData(i).Substring(2, myData(i).Length - 2)
                    Else
                        sO = myData(i).Substring(2, myData(i).Length - 2)
                    End If
                Else
                    iPos = InStr(myData(i), "OU=")
                    If iPos > 0 Then
                        If sOU.Length > 0 Then
                            sOU += "," + myData(i).Substring(3, myData(i).Length - 3)
                        Else
                            sOU = myData(i).Substring(3, myData(i).Length - 3)
                        End If
                    Else
                        iPos = InStr(myData(i), "L=")
                        If iPos > 0 Then
                            If sLocality.Length > 0 Then
                                sLocality += "," + myData(i).Substring(2, myData(i).Length - 2)
                            Else
                                sLocality = myData(i).Substring(2, myData(i).Length - 2)
                            End If
                        Else
                            ' Both S= and ST= parts feed the state line.
                            iPos = InStr(myData(i), "S=")
                            If iPos > 0 Then
                                If sState.Length > 0 Then
                                    sState += "," + myData(i).Substring(2, myData(i).Length - 2)
                                Else
                                    sState = myData(i).Substring(2, myData(i).Length - 2)
                                End If
                            Else
                                iPos = InStr(myData(i), "ST=")
                                If iPos > 0 Then
                                    If sState.Length > 0 Then
                                        sState += "," + myData(i).Substring(3, myData(i).Length - 3)
                                    Else
                                        sState = myData(i).Substring(3, myData(i).Length - 3)
                                    End If
                                Else
                                    iPos = InStr(myData(i), "C=")
                                    ' A part counts as country only when it starts with C=. A part
                                    ' like DC=x has C= at position 2 and is dropped, as is any
                                    ' part that matches no key.
                                    If iPos = 1 Then
                                        If sCountry.Length > 0 Then
                                            sCountry += "," + myData(i).Substring(2, myData(i).Length - 2)
                                        Else
                                            sCountry = myData(i).Substring(2, myData(i).Length - 2)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If

        Next

        ' All six lines are always written, even when empty. For example, CN=Test, OU=A, OU=B
        ' gives CN = Test and OU = A,B, with empty O, L, ST(S) and C lines.
        strOut.AppendLine("CN = " & sCN)
        strOut.AppendLine("O = " & sO)
        strOut.AppendLine("OU = " & sOU)
        strOut.AppendLine("L = " & sLocality)
        strOut.AppendLine("ST(S) = " & sState)
        strOut.AppendLine("C = " & sCountry)


        Return strOut.ToString

    End Function


    Private Sub rdoRemotePanelRoot_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoRemotePanelRoot.CheckedChanged
        If rdoRemotePanelRoot.Checked Then
            Me.myCertType = "RemotePanelRoot"
        End If
    End Sub

    Private Sub rdoRemotePanelIntermediate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoRemotePanelIntermediate.CheckedChanged
        If rdoRemotePanelIntermediate.Checked Then
            Me.myCertType = "RemotePanelIntermediate"
        End If
    End Sub
End Class
End Namespace
