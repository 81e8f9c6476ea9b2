Namespace BaseLayer.Discovery

    ''' <summary>
    ''' Reads a device's description (OpenAPI versions, port, SSL) from
    ''' http://&lt;host&gt;/OpenAPI/DeviceDescription/.
    ''' </summary>
    Public Class DeviceDescription

        ''' <summary>
        ''' GETs the description and returns it as loaded. A failed request or a reply that is not
        ''' XML throws.
        ''' </summary>
        Public Shared Function GetDeviceCapabilityByHttp(ByVal url As String, ByVal timeout As Integer, _
                                                         Optional ByVal userAgent As String = Nothing) As XmlDocument
            Dim req As HttpWebRequest = CType(WebRequest.Create(url), HttpWebRequest)
            req.Method = "GET"
            If timeout > 0 Then
                req.Timeout = timeout
                req.ReadWriteTimeout = timeout
            End If
            If userAgent IsNot Nothing Then
                req.UserAgent = userAgent
            End If
            Using res As WebResponse = req.GetResponse(), stream As Stream = res.GetResponseStream()
                Dim doc As New XmlDocument
                doc.XmlResolver = Nothing
                doc.Load(stream)
                Return doc
            End Using
        End Function

    End Class

End Namespace
