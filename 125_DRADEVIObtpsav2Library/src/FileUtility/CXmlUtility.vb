' Saves objects to XML files and loads them back with XmlSerializer, either as plain text or
' through encrypted streams from Crypto.CCryptoControl. Every public method returns False or
' Nothing on failure instead of throwing. Serializers are built by GetSerializer and kept in a
' shared Hashtable, so each type and root namespace pair is built once. An encrypted save over an
' existing file whose name matches "local<digits>.bin" writes to a random file in the same folder
' first, then swaps it in only after a successful write.
Imports System.Xml.Serialization
Imports System.IO
Imports System.Text
Imports System.Security.Cryptography
Imports System.Xml

Namespace FileUtility
Public Class CXmlUtility


    ''' <summary>
    ''' Keyed by type full name plus ":" plus root namespace, for example "MyApp.CSettings:" when no
    ''' namespace is given; the table is shared by every caller in the process.
    ''' </summary>
    Public Shared SerializerChache As New System.Collections.Hashtable

    ''' <summary>
    ''' Returns False for an empty name or on any exception, including a Nothing target, because
    ''' GetType is called inside the Try.
    ''' </summary>
    Public Shared Function Save(ByVal _FileName As String, ByVal _target As Object) As Boolean
        Dim serializer As XmlSerializer
        Dim _stream As System.IO.StreamWriter = Nothing
        If _FileName Is Nothing OrElse _FileName.Equals("") Then Return False
        Try
            serializer = GetSerializer(_target.GetType)

            ' StreamWriter creates the file or overwrites an existing one and writes UTF-8.
            _stream = New System.IO.StreamWriter(_FileName)
            serializer.Serialize(_stream, _target)
            _stream.Close()
            Return True
        Catch ex As Exception
            If _stream IsNot Nothing Then
                _stream.Close()
            End If
            Return False
        Finally
            _stream = Nothing
        End Try
    End Function
    ''' <summary>
    ''' The key bytes are the ASCII bytes of the string, so "abc" becomes 97, 98, 99; any length
    ''' rule for the key is applied by the byte overload's crypto call.
    ''' </summary>
    Public Shared Function SaveWithAES(ByVal _FileName As String, ByVal _target As Object, ByVal strKey As String, Optional sRootNameSpace As String = "") As Boolean
        Dim rijnKey As Byte() = ASCIIEncoding.ASCII.GetBytes(strKey)
        Return SaveWithAES(_FileName, _target, rijnKey, sRootNameSpace)
      
    End Function

    ''' <summary>
    ''' The pattern is anchored with "^" and "$" in checkFName, so "local12.bin" matches and
    ''' "backup_local12.bin" does not.
    ''' </summary>
    Private Const REGREX_LOCAL As String = "local[0-9]+.bin"

    ''' <summary>
    ''' Returns the path the encrypted save actually writes to: the target itself when it does not
    ''' exist yet or its name does not match REGREX_LOCAL, otherwise a random name in the same
    ''' directory.
    ''' </summary>
    Private Shared Function CreateTempFile(ByVal strFileName As String) As String
        Dim strFName As String = strFileName
        If Not System.IO.File.Exists(strFileName) Then
            Return strFName
        End If
        If Not checkFName(System.IO.Path.GetFileName(strFileName)) Then
            Return strFName
        End If
        ' Only a random file name is generated. The path in the target directory
        ' is then built from that name.
        Dim strTemp As String = System.IO.Path.GetRandomFileName()
        Dim strDir As String = System.IO.Path.GetDirectoryName(strFileName)
        strFName = System.IO.Path.Combine(strDir, strTemp)
        ' Clears any file already at the random path so the new write starts from an empty file.
        System.IO.File.Delete(strFName)
        Return strFName
    End Function

    ''' <summary>
    ''' An exception from the regex is swallowed and leaves bRet True, so the name is then treated
    ''' as a match.
    ''' </summary>
    Private Shared Function checkFName(ByVal strChack As String) As Boolean
        Dim bRet As Boolean = True
        Try
            If Not System.Text.RegularExpressions.Regex.IsMatch(strChack, "^" & REGREX_LOCAL & "$") Then
                bRet = False
            End If
        Catch ex As Exception
        End Try
        Return bRet
    End Function

    ''' <summary>
    ''' bRes tracks success so that the Finally block only swaps the temporary file into place after
    ''' a complete serialization.
    ''' </summary>
    Public Shared Function SaveWithAES(ByVal _FileName As String, ByVal _target As Object, ByVal rijnKey As Byte(), Optional sRootNameSpace As String = "") As Boolean

        If _FileName Is Nothing OrElse _FileName.Equals("") Then Return False
        Dim bRes As Boolean = True
        Dim strFname As String = CreateTempFile(_FileName)
        Dim myWriter As XmlTextWriter = Nothing
        Try
            Dim serializer As XmlSerializer = GetSerializer(_target.GetType, sRootNameSpace)

            ' Writes go to strFname, which may be a temporary file rather than _FileName; see
            ' CreateTempFile.
            Dim _stream As System.IO.Stream = Crypto.CCryptoControl.GetEncryptedStream(strFname, rijnKey)

            myWriter = New XmlTextWriter(_stream, Encoding.UTF8)
            serializer.Serialize(myWriter, _target)
            Return True
        Catch ex As Exception
            bRes = False
            Return False
        Finally
            Try
                '================================================================
                '== 書き込み完了時、同名のファイルがあればコピーする
                '================================================================
                If myWriter IsNot Nothing Then myWriter.Close()
                ' The writer is closed first so the encrypted data is flushed and the file
                ' released before any Move; the swap is skipped when CreateTempFile returned the
                ' target name itself.
                If bRes AndAlso Not _FileName.Equals(strFname) Then
                    Dim strBak As String = strFname + ".b"
                    ' The old file is renamed aside before the new one is moved in, because
                    ' File.Move does not overwrite an existing destination.
                    System.IO.File.Move(_FileName, strBak)
                    System.IO.File.Move(strFname, _FileName)
                    System.IO.File.Delete(strBak)
                End If
            Catch ex As Exception

            Finally
                myWriter = Nothing
            End Try
            System.GC.Collect()
        End Try
    End Function

    ''' <summary>
    ''' The namespace is part of the cache key, so one type saved with two root namespaces gets two
    ''' separate serializers.
    ''' </summary>
    Private Shared Function GetSerializer(ByVal _targetType As Type, Optional sRootNameSpace As String = "") As XmlSerializer
        Dim key As String = _targetType.FullName + ":" + sRootNameSpace
        If SerializerChache.Contains(key) Then Return DirectCast(SerializerChache(key), XmlSerializer)
        If sRootNameSpace.Equals("") Then
            Dim ret As New XmlSerializer(_targetType)
            SerializerChache(key) = ret
            Return ret
        Else
            Dim ret As New XmlSerializer(_targetType, sRootNameSpace)
            SerializerChache(key) = ret
            Return ret
        End If
    End Function

    ''' <summary>
    ''' _target is used only to pick its type; the returned object is a new instance read from the
    ''' file, or Nothing if the file is missing or reading fails.
    ''' </summary>
    Public Shared Function LoadFromFile(ByVal _FileName As String, ByVal _target As Object) As Object
        Dim serializer As XmlSerializer

        If _FileName Is Nothing OrElse _FileName.Equals("") Then
            Return Nothing
        End If

        Dim f As New System.IO.FileInfo(_FileName)

        If f.Exists = False Then
            Return Nothing
        End If

        Dim _stream As System.IO.FileStream = Nothing

        Try
            '例外が発生する可能性のあるコードは、try-catch文でかこんでおきます。
            serializer = GetSerializer(_target.GetType)
            _stream = New System.IO.FileStream(_FileName, FileMode.Open, FileAccess.Read)
            ' Any failure here falls into the empty Catch and reaches the final Return Nothing.
            _target = DirectCast(serializer.Deserialize(_stream), Object)
            _stream.Close()
            Return _target
        Catch ex As Exception
        Finally
            Try
                If _stream IsNot Nothing Then
                    _stream.Close()
                End If
            Catch ex As Exception
            Finally
                _stream = Nothing
            End Try
        End Try

        Return Nothing
    End Function

    Public Shared Function LoadFromFileWithAES(ByVal _FileName As String, _
                                              ByVal _targetType As System.Type, _
                                               ByVal strKey As String, Optional sRootNameSpace As String = "") As Object
        Dim rijnKey As Byte() = ASCIIEncoding.ASCII.GetBytes(strKey)
        Return LoadFromFileWithAES(_FileName, _targetType, rijnKey, sRootNameSpace)
    End Function

    ''' <summary>
    ''' Takes a Type rather than an instance, so callers need no existing object to load into.
    ''' </summary>
    Public Shared Function LoadFromFileWithAES(ByVal _FileName As String, _
                                              ByVal _targetType As System.Type, _
                                              ByVal rijnKey As Byte(), Optional sRootNameSpace As String = "") As Object

        Dim serializer As XmlSerializer

        If _FileName Is Nothing OrElse _FileName.Equals("") Then
            Return Nothing
        End If

        Dim f As New System.IO.FileInfo(_FileName)

        If f.Exists = False Then
            Return Nothing
        End If
        Dim myReader As XmlTextReader = Nothing
        Dim obj As Object = Nothing
        Dim _stream As Security.Cryptography.CryptoStream = Nothing
        Try
            '例外が発生する可能性のあるコードは、try-catch文でかこんでおきます。
            serializer = GetSerializer(_targetType, sRootNameSpace)
           

            _stream = Crypto.CCryptoControl.GetDecryptedStream(_FileName, rijnKey)
            myReader = New XmlTextReader(_stream)
            ' With no resolver, external DTDs and entities referenced by the file are not fetched.
            myReader.XmlResolver = Nothing

            ' A root element that does not match the expected type yields Nothing instead of an
            ' exception.
            If serializer.CanDeserialize(myReader) Then
                obj = serializer.Deserialize(myReader)
            End If

            Return obj

        Catch ex As Exception
            Return Nothing
        Finally
            Try
                ' After a wrong key, closing the stream fails on the final block.
                If _stream IsNot Nothing Then _stream.Clear()
            Catch ex As Exception
            End Try
            Try
                If myReader IsNot Nothing Then
                    myReader.Close()
                End If
            Catch ex As Exception
            Finally
                myReader = Nothing
            End Try
            ' Only this method's own reference is cleared; the caller's array is left as it is.
            rijnKey = Nothing
            System.GC.Collect()
        End Try

        Return Nothing
    End Function

End Class
End Namespace
