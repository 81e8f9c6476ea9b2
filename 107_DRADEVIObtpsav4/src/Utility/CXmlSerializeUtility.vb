' Converts message objects to and from XML strings with XmlSerializer. GetSerializedXml writes an
' object through an XmlWriter into a UTF-8 MemoryStream, reads it back as a string, and lowercases
' True/False element text. GetDeserializedObject reads such a string back into an object of a
' given type. Both report failure through the return value instead of throwing: an empty string
' and Nothing respectively.
Imports System.IO
Imports System.Xml.Serialization
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Imports DRADEVIO.bt.psa.v2.Library.AppSetting
Imports DRADEVIO.bt.psa.v4.Utility.NetworkUtil
Imports ICSharpCode.SharpZipLib.Zip
Imports DRADEVIO.bt.psa.v2.Library.MessageFormat
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device
Imports System.Management



Namespace Utility
    Public Class CXmlSerializeUtility

        ''' <summary>
        ''' オブジェクトをシリアライズしてXML文字列を取得する
        ''' </summary>
        ''' <param name="targetObject">シリアライズするオブジェクト</param>
        ''' <param name="targetType">XmlSerializer生成時に使用されるType</param>
        ''' <param name="MessageNamespace">Message用の名前空間</param>
        ''' <returns>シリアライズされたXML文字列</returns>
        ''' <remarks>シリアライズ時にXMLヘッダは付与されません。</remarks>
        Public Shared Function GetSerializedXml(ByVal targetObject As Object, _
                                                ByVal targetType As Type, _
                                                ByVal MessageNamespace As String) As String

            Dim targetSerializer As XmlSerializer = Nothing
            Dim returnValue As String = ""
            Dim streamBytes As MemoryStream = Nothing
            Dim streamWriter As StreamWriter = Nothing
            Dim streamReader As StreamReader = Nothing
            Dim sb As StringBuilder

            Try

                Dim xmlNs As New XmlSerializerNamespaces()

                ' Any element in MessageNamespace is written with the m prefix, declared once on
                ' the root element.
                xmlNs.Add("m", MessageNamespace)

                '書き込み先（メモリ）の生成
                streamBytes = New MemoryStream()
                ' A StreamWriter using Encoding.UTF8 writes a byte order mark at the start of the
                ' stream; the StreamReader below detects it and leaves it out of the string.
                streamWriter = New StreamWriter(streamBytes, Encoding.UTF8)


                'XmlSerializerオブジェクトを作成します。
                '引数にシリアル化するオブジェクトの型を指定します。
                targetSerializer = New XmlSerializer(targetType)

                'シリアル化し、メモリに書き込みます。
                Dim xmlSettings As New System.Xml.XmlWriterSettings()
                xmlSettings.Indent = False
                ' No XML declaration is written, so the result can be embedded in a larger message
                ' or passed straight to LoadXml.
                xmlSettings.OmitXmlDeclaration = True
                Dim xmlOut As System.Xml.XmlWriter = System.Xml.XmlWriter.Create(streamWriter, xmlSettings)
                targetSerializer.Serialize(xmlOut, targetObject, xmlNs) ' CheckFile NameSpace指定
                ' Both flushes are needed before reading back. The first moves the XmlWriter's
                ' buffer into the StreamWriter, and the second moves the StreamWriter's characters
                ' into the MemoryStream.
                xmlOut.Flush()
                streamWriter.Flush()

                'ポジションを先頭に戻す
                streamBytes.Position = 0

                sb = New StringBuilder

                streamReader = New StreamReader(streamBytes)

                ' XMLヘッダーは出力されない（OmitXmlDeclaration）

                ' Written without indentation, so the whole output is read as is and text values
                ' keep their spaces and line breaks.
                sb.Append(streamReader.ReadToEnd())
                ' ADD STR 開発工程No.300 2013.02.26 Boolean型の値が小文字から大文字に変わってしまうため、小文字に変換する ------------------->>>>>
                sb.Replace(">False<", ">false<")
                ' Only element text that is exactly True or False is lowercased; attribute values
                ' and text such as >True1< are unchanged. Example: <IsEnable>True</IsEnable>
                ' becomes <IsEnable>true</IsEnable>.
                sb.Replace(">True<", ">true<")
                ' ADD END 開発工程No.300 2013.02.26 ------------------------------------------------------<<<<<<<<<<<<<<<<<<<<<<<<

                returnValue = sb.ToString()
                Return returnValue
            Catch expCode As Exception
                ' Any failure, including an exception from the XmlSerializer constructor for a
                ' type it cannot handle, returns an empty string rather than Nothing.
                Return ""
            Finally
                ' Each Close has its own Try, so a failure in one does not skip the others.
                ' Closing the reader also closes the MemoryStream, so the later Close calls on the
                ' writer and the stream act on an already closed stream.
                If Not streamReader Is Nothing Then
                    Try
                        streamReader.Close()
                    Catch e As Exception
                    Finally
                        streamReader = Nothing
                    End Try
                End If

                sb = Nothing


                If Not streamWriter Is Nothing Then
                    Try
                        streamWriter.Close()
                    Catch e As Exception
                    Finally
                        streamWriter = Nothing
                    End Try
                End If

                If Not streamBytes Is Nothing Then
                    Try
                        streamBytes.Close()
                    Catch e As Exception
                    Finally
                        streamBytes = Nothing
                    End Try
                End If

                If targetSerializer IsNot Nothing Then
                    targetSerializer = Nothing
                End If

            End Try

        End Function

        ''' <summary>
        ''' XML文字列からオブジェクトにデシリアライズする
        ''' </summary>
        ''' <param name="sourceXml">デシリアライズするXML。※FW側でXMLヘッダが取り除かれたXmlであること。</param>
        ''' <param name="targetType">XmlSerializer生成時に使用されるType</param>
        ''' <param name="MessageNamespace">Message用の名前空間</param>
        ''' <returns>デシリアライズオブジェクト。失敗時はNothing。</returns>
        Public Shared Function GetDeserializedObject(ByVal sourceXml As String, _
                                                      ByVal targetType As Type, _
                                                      ByVal MessageNamespace As String) As Object
            Dim returnValue As Object
            Dim targetSerializer As XmlSerializer = Nothing
            Dim streamRead As StringReader = Nothing
            Try
                Dim xmlNs As New XmlSerializerNamespaces()
                xmlNs.Add("m", MessageNamespace)

                streamRead = New StringReader(sourceXml)
                ' MessageNamespace is the default namespace here, so elements that declare no
                ' namespace of their own are expected in it.
                targetSerializer = New XmlSerializer(targetType, MessageNamespace)

                returnValue = targetSerializer.Deserialize(streamRead)

                Return returnValue
            Catch ex As Exception
                ' A Nothing sourceXml, malformed XML, or a root element that does not match
                ' targetType all end here with Nothing.
                Return Nothing
            Finally
                If Not streamRead Is Nothing Then
                    Try
                        streamRead.Close()
                    Catch e As Exception
                    Finally
                        streamRead = Nothing
                    End Try
                End If

                If targetSerializer IsNot Nothing Then
                    targetSerializer = Nothing
                End If

            End Try

        End Function

    End Class
End Namespace
