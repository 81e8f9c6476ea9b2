' Converts objects to and from XML text with XmlSerializer and a caller-supplied message
' namespace. GetSerializedXml writes into an in-memory UTF-8 stream, reads the bytes back as a
' string and lower-cases True/False element text. GetDeserializedObject parses a string into an
' instance of the given type. Neither method lets an exception out, so failure shows only as an
' empty string or Nothing and callers must test the result.
Imports System.Xml.Serialization
Imports System.IO
Imports System.Text

Namespace Utility
    Public Class CXmlSerializeUtility

        ''' <summary>
        ''' Serializes to UTF-8 without indentation or XML declaration and returns the text as
        ''' written, so values keep their spaces and line breaks. Returns an empty string on any
        ''' failure.
        ''' </summary>
        Public Shared Function GetSerializedXml(ByVal targetObject As Object, ByVal targetType As Type, ByVal MessageNamespace As String) As String
            Dim xs As XmlSerializer = Nothing
            Dim rtnXmlString As String = ""
            Dim ms As MemoryStream = Nothing
            Dim sw As StreamWriter = Nothing
            Dim sr As StreamReader = Nothing
            Dim strBuf As StringBuilder

            Try
                ' 名前空間
                Dim ns As New XmlSerializerNamespaces()
                ' Binds the prefix m to MessageNamespace for the Serialize call below, so elements
                ' that the type maps into that namespace are written as m:Name.
                ns.Add("m", MessageNamespace)

                ' シリアライズ
                ms = New MemoryStream
                sw = New StreamWriter(ms, System.Text.Encoding.UTF8)
                xs = New XmlSerializer(targetType)
                Dim settings As New System.Xml.XmlWriterSettings()
                settings.Indent = False
                settings.OmitXmlDeclaration = True
                Dim xw As System.Xml.XmlWriter = System.Xml.XmlWriter.Create(sw, settings)
                xs.Serialize(xw, targetObject, ns)
                ' Both flushes must run before the stream is rewound. Otherwise buffered text is
                ' not yet in ms and ReadToEnd misses it. Rewinding to 0 makes the read start at
                ' the first byte.
                xw.Flush()
                sw.Flush()
                ms.Position = 0
                strBuf = New StringBuilder
                ' The reader detects the UTF-8 byte order mark that the writer put at the start of
                ' ms, so the mark is not part of the returned text.
                sr = New StreamReader(ms)
                strBuf.Append(sr.ReadToEnd())

                'SharedHelperで下記を実施
                strBuf.Replace(">False<", ">false<")
                ' This Replace and the one above turn element text that is exactly True or False
                ' into lower case, so <Flag>True</Flag> becomes <Flag>true</Flag>. Attribute
                ' values and text such as TrueValue are left as they are.
                strBuf.Replace(">True<", ">true<")

                rtnXmlString = strBuf.ToString

                Return rtnXmlString

            Catch ex As Exception
                Return ""
            Finally
                ' Each Close has its own Try so that an error in one cannot stop the later ones.
                ' Closing sr also closes ms, so the later ms.Close finds it already closed.
                If sr IsNot Nothing Then
                    Try
                        sr.Close()
                    Catch ex As Exception
                    Finally
                        sr = Nothing
                    End Try
                End If

                strBuf = Nothing

                If sw IsNot Nothing Then
                    Try
                        sw.Close()
                    Catch ex As Exception
                    Finally
                        sw = Nothing
                    End Try
                End If

                If ms IsNot Nothing Then
                    Try
                        ms.Close()
                    Catch ex As Exception
                    Finally
                        ms = Nothing
                    End Try
                End If

                If xs IsNot Nothing Then
                    xs = Nothing
                End If
            End Try

        End Function

        Public Shared Function GetDeserializedObject(ByVal sourceXml As String, ByVal targetType As Type, ByVal MessageNamespace As String) As Object
            Dim xs As XmlSerializer = Nothing
            Dim sr As StringReader = Nothing
            Dim rtnObject As Object

            Try
                ' 名前空間
                Dim ns As New XmlSerializerNamespaces()
                ns.Add("m", MessageNamespace)

                ' デシリアライズ
                sr = New StringReader(sourceXml)
                ' Unlike serialization, this serializer is given MessageNamespace as its default
                ' namespace, so the root element is expected in it unless the type maps it
                ' elsewhere. A mismatched root, malformed text or a Nothing sourceXml makes a call
                ' throw, and the Catch returns Nothing. The result is typed Object and must be
                ' cast.
                xs = New XmlSerializer(targetType, MessageNamespace)
                rtnObject = xs.Deserialize(sr)

                Return rtnObject

            Catch ex As Exception
                Return Nothing
            Finally
                If sr IsNot Nothing Then
                    Try
                        sr.Close()
                    Catch ex As Exception
                    Finally
                        sr = Nothing
                    End Try
                End If

                If xs IsNot Nothing Then
                    xs = Nothing
                End If
            End Try

        End Function

    End Class
End Namespace
