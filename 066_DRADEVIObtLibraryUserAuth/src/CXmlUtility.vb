' Saves objects as XML files and loads them back, either plainly or through encrypted streams
' obtained from CCryptoControl. XmlSerializer instances are cached in a shared Hashtable keyed by
' type name and root namespace. The plain Save and LoadFromFile always use the default root
' namespace. The AES variants accept either a string key, converted with ASCII, or a byte key,
' plus an optional root namespace. Errors during serialization or file access are reported as
' False or Nothing instead of being thrown.
Imports System.xml
Imports System.IO
Imports System.Text
Imports System.Xml.Serialization
Imports System.Security.Cryptography

Public Class CXmlUtility
    ''' <summary>
    ''' Shared by every caller in the process; entries are added and never removed.
    ''' </summary>
    Public Shared SerializerChache As New Hashtable()

#Region "Xml̕ۑ^I[py"
    Public Shared Function Save(ByVal _FileName As String, ByVal _target As Object) As Boolean
        Dim sr As StreamWriter = Nothing

        ' Rejects Nothing or "" before any serializer is built.
        If _FileName Is Nothing OrElse _FileName.Equals("") Then
            Return False
        End If
        Try
            Dim xmlSerializer As XmlSerializer = GetSerializer(_target.GetType(), "")
            ' Overwrites an existing file, writing with StreamWriter's default UTF-8 encoding.
            sr = New StreamWriter(_FileName)
            xmlSerializer.Serialize(sr, _target)
            sr.Close()
            Return True
        Catch ex As Exception
            If sr IsNot Nothing Then
                sr.Close()
            End If
            Return False
        Finally
            sr = Nothing
        End Try
    End Function
#End Region

#Region "Serializer̃L悭擾"
    Private Shared Function GetSerializer(ByVal _targetType As Type, Optional ByVal sRootNameSpace As String = "") As XmlSerializer
        ' Example: type A.B with no root namespace gives the key "A.B:", so the same type with a
        ' namespace gets its own entry.
        Dim sKey As String = _targetType.FullName + ":" + sRootNameSpace
        Dim xmlSerializer As XmlSerializer
        If SerializerChache.Contains(sKey) Then
            xmlSerializer = CType(SerializerChache.Item(sKey), XmlSerializer)
        Else
            If sRootNameSpace.Equals("") Then
                xmlSerializer = New XmlSerializer(_targetType)
                SerializerChache.Item(sKey) = xmlSerializer
            Else
                xmlSerializer = New XmlSerializer(_targetType, sRootNameSpace)
                SerializerChache.Item(sKey) = xmlSerializer
            End If
        End If
        Return xmlSerializer
    End Function
#End Region


#Region "Xml̕ǂݍ݋^I[py"
    ''' <summary>
    ''' _target is used only for its runtime type; the deserialized object is a new instance that is
    ''' returned, and the caller's object is left unchanged.
    ''' </summary>
    Public Shared Function LoadFromFile(ByVal _FileName As String, ByVal _target As Object) As Object
        Dim fs As FileStream = Nothing

        If _FileName Is Nothing OrElse _FileName.Equals("") Then
            Return Nothing
        End If

        Dim fi As FileInfo = New FileInfo(_FileName)
        ' A missing file returns Nothing without raising an exception.
        If Not fi.Exists Then
            Return Nothing
        End If

        Try
            Dim xmlSerializer As XmlSerializer = GetSerializer(_target.GetType(), "")
            fs = New FileStream(_FileName, FileMode.Open)
            _target = xmlSerializer.Deserialize(fs)
            fs.Close()
            Return _target
        Catch ex As Exception
        Finally
            Try
                If fs IsNot Nothing Then
                    fs.Close()
                End If
            Catch ex As Exception
            Finally
                fs = Nothing
            End Try
        End Try
        Return Nothing
    End Function
#End Region

#Region "Xml̈Í蓯ۑ"
    Public Shared Function SaveWithAES(ByVal _FileName As String, ByVal _target As Object, ByVal strKey As String, Optional ByVal sRootNameSpace As String = "") As Boolean
        ' Each character becomes one byte; non-ASCII characters turn into 63 ('?'). For example,
        ' "abc" gives 97, 98, 99.
        Dim rijnKey() As Byte = System.Text.Encoding.ASCII.GetBytes(strKey)
        Return SaveWithAES(_FileName, _target, rijnKey, sRootNameSpace)
    End Function
    Public Shared Function SaveWithAES(ByVal _FileName As String, ByVal _target As Object, ByVal rijnKey() As Byte, Optional ByVal sRootNameSpace As String = "") As Boolean
        If _FileName Is Nothing OrElse _FileName.Equals("") Then
            Return False
        End If
        Dim stEncrypted As Stream = Nothing
        Dim xtw As XmlTextWriter = Nothing

        Try
            Dim xmlSerializer As XmlSerializer = GetSerializer(_target.GetType(), sRootNameSpace)
            stEncrypted = CCryptoControl.GetEncryptedStream(_FileName, rijnKey)

            xtw = New XmlTextWriter(stEncrypted, System.Text.Encoding.UTF8)

            ' The output is finished when the Finally closes the writer, which also closes the
            ' encrypted stream under it.
            xmlSerializer.Serialize(xtw, _target)
            Return True
        Catch ex As Exception
            Return False
        Finally
            Try
                If Not xtw Is Nothing Then xtw.Close()
            Catch ex As Exception
            Finally
                xtw = Nothing
            End Try
            GC.Collect()
        End Try
    End Function
#End Region

#Region "Xml̈Í蓯ǂݍ݋^"
    Public Shared Function LoadFromFileWithAES(ByVal _FileName As String, ByVal _targetType As Type, ByVal strKey As String, Optional ByVal sRootNameSpace As String = "") As Object
        Dim rijnKey() As Byte = System.Text.Encoding.ASCII.GetBytes(strKey)
        Return (LoadFromFileWithAES(_FileName, _targetType, rijnKey, sRootNameSpace))
    End Function
    Public Shared Function LoadFromFileWithAES(ByVal _FileName As String, ByVal _targetType As Type, ByVal rijnKey() As Byte, Optional ByVal sRootNameSpace As String = "") As Object
        If _FileName Is Nothing OrElse _FileName.Equals("") Then
            Return Nothing
        End If

        Dim fi As FileInfo = New FileInfo(_FileName)
        If Not fi.Exists Then
            Return Nothing
        End If

        Dim stEncrypted As CryptoStream = Nothing
        Dim xtr As XmlTextReader = Nothing
        Dim dh_header As Object = Nothing

        Try
            Dim xmlSerializer As XmlSerializer = GetSerializer(_targetType, sRootNameSpace)
            stEncrypted = CCryptoControl.GetDecryptedStream(_FileName, rijnKey)
            xtr = New XmlTextReader(stEncrypted)
            ' With no resolver, external DTDs and entities are not fetched while reading.
            xtr.XmlResolver = Nothing

            ' When the root element doesn't match the type and namespace, Nothing is returned
            ' without an exception.
            If xmlSerializer.CanDeserialize(xtr) Then
                dh_header = xmlSerializer.Deserialize(xtr)
            End If
            Return dh_header
        Catch ex As Exception
            Return Nothing
        Finally
            ' Clear releases the crypto stream before the reader is closed.
            If Not stEncrypted Is Nothing Then stEncrypted.Clear()
            Try
                If Not xtr Is Nothing Then xtr.Close()
            Catch ex As Exception
            Finally
                xtr = Nothing
            End Try
            ' Clears only the local parameter; the caller's array is untouched.
            rijnKey = Nothing
            GC.Collect()
        End Try
    End Function
#End Region
End Class
