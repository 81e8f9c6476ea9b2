' ProxyLoader builds one BeanProxy per Bean element and calls AddProperty once per Property
' element in document order; BeansProxy.FindBean later looks beans up by Name.
Namespace XmlProxy
    ''' <summary>
    ''' Definition of one bean: its name and its properties, in file order.
    ''' </summary>
    Public Class BeanProxy

        Private m_Name As String
        Private m_PropertyInfo As New List(Of PropertyProxy)

        Public Sub New(ByVal _name As String)
            ' Can be Nothing: ProxyLoader passes the Name attribute without the empty-string
            ' default it gives property attributes.
            m_Name = _name
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return m_Name
            End Get
        End Property

        Public ReadOnly Property PropertyInfo() As List(Of PropertyProxy)
            Get
                Return m_PropertyInfo
            End Get
        End Property

        Public Sub AddProperty(ByVal _name As String, ByVal typeName As String, ByVal category As String, ByVal defaultValue As String, ByVal label As String)
            m_PropertyInfo.Add(New PropertyProxy(_name, typeName, category, defaultValue, label))
        End Sub

    End Class
End Namespace
