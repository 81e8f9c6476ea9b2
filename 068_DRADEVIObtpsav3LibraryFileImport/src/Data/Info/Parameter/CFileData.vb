' Carries one file for import: its name, raw text, the text split into lines, the parsed
' two-dimensional CSV grid and a device object. Assigning Name at once recomputes the read-only
' FileClass from the name's ending. FileClass therefore means nothing until Name is set, and it
' does not follow changes to Data. The delimiter form passes Data, CsvData and Name to
' Utility.Csv.ToArray and afterwards reads CsvData as (column, row).
Namespace Data.Info.Parameter
    Friend Class CFileData
        Friend Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
                setFileClass()
            End Set
        End Property
        Friend ReadOnly Property FileClass() As Constant.Fixed.EFileClass
            Get
                Return myFileClass
            End Get
        End Property
        Friend Property Data() As String
            Get
                Return myData
            End Get
            Set(ByVal value As String)
                myData = value
            End Set
        End Property
        Friend Property CsvData() As String(,)
            Get
                Return myCsvData
            End Get
            Set(ByVal value As String(,))
                myCsvData = value
            End Set
        End Property
        Friend Property LineData() As String()
            Get
                Return myLineData
            End Get
            Set(ByVal value As String())
                myLineData = value
            End Set
        End Property

        Public Property Device() As DataObjectEmPPh10.CDevice
            Get
                Return myDevice
            End Get
            Set(ByVal value As DataObjectEmPPh10.CDevice)
                myDevice = value
            End Set
        End Property

        ''' <summary>
        ''' Classifies the name by its ending, ignoring case. Examples: "a.b" gives NONE, "abc"
        ''' gives TEXT, "DATA.CSV" gives CSV, and both ".LDIF" and ".LDF" give LDIF.
        ''' "C:\dir.x\README" gives STRUCTURED_TEXT and "notes.doc" gives NONE.
        ''' </summary>
        Private Sub setFileClass()
            Try
                ' Names shorter than five characters skip the extension tests: a name without a
                ' dot becomes TEXT and any dot gives NONE.
                If myName.Length < 5 Then
                    If myName.LastIndexOf("."c) < 0 Then
                        myFileClass = Constant.Fixed.EFileClass.TEXT
                        Exit Sub
                    Else
                        myFileClass = Constant.Fixed.EFileClass.NONE
                        Exit Sub
                    End If
                End If
                If (myName.ToUpper.EndsWith(".BIN")) Then
                    myFileClass = Constant.Fixed.EFileClass.BIN
                ElseIf (myName.ToUpper.EndsWith(".TXT")) Then
                    myFileClass = Constant.Fixed.EFileClass.TEXT
                ElseIf (myName.ToUpper.EndsWith(".CSV")) Then
                    myFileClass = Constant.Fixed.EFileClass.CSV
                ElseIf (myName.ToUpper.EndsWith(".LDIF")) Then
                    myFileClass = Constant.Fixed.EFileClass.LDIF
                ElseIf (myName.ToUpper.EndsWith(".LDF")) Then
                    myFileClass = Constant.Fixed.EFileClass.LDIF
                Else
                    ' Only the part after the last backslash is checked for a dot, so a dot in a
                    ' folder name does not count.
                    Dim strFileName() As String = myName.Split("\"c)
                    If strFileName(strFileName.GetUpperBound(0)).LastIndexOf("."c) < 0 Then
                        myFileClass = Constant.Fixed.EFileClass.STRUCTURED_TEXT
                    Else
                        myFileClass = Constant.Fixed.EFileClass.NONE
                    End If
                End If

            Catch ex As Exception
                ' Any exception gives NONE, for example the one raised by reading Length of a
                ' Nothing name.
                myFileClass = Constant.Fixed.EFileClass.NONE
            End Try
        End Sub

        Private myName As String
        Private myFileClass As Constant.Fixed.EFileClass
        Private myData As String
        Private myCsvData As String(,)
        Private myLineData As String()
        Private myDevice As DataObjectEmPPh10.CDevice
    End Class
End Namespace
