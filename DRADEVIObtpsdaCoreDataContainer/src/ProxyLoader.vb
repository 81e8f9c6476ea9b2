''' <summary>
''' Reads a bean definition file:
''' &lt;Beans&gt;&lt;Bean Name=".."&gt;&lt;Property Name=".." TypeName=".." Category=".." DefaultValue=".." Label=".."/&gt;..&lt;/Bean&gt;..&lt;/Beans&gt;
''' A missing attribute reads as an empty string.
''' </summary>
Public Class ProxyLoader

    Public Shared Function CreateIntance(ByVal fileName As String) As BeansProxy
        Dim objProxy As New BeansProxy()
        For Each beanElement As XElement In XDocument.Load(fileName).Root.Elements("Bean")
            Dim bp As New XmlProxy.BeanProxy(CStr(beanElement.Attribute("Name")))
            For Each p As XElement In beanElement.Elements("Property")
                bp.AddProperty(If(CStr(p.Attribute("Name")), ""), If(CStr(p.Attribute("TypeName")), ""), If(CStr(p.Attribute("Category")), ""), _
                               If(CStr(p.Attribute("DefaultValue")), ""), If(CStr(p.Attribute("Label")), ""))
            Next
            objProxy.BeanList.Add(bp)
        Next
        Return objProxy
    End Function

End Class
