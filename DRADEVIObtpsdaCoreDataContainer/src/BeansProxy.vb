''' <summary>
''' The bean definitions read from one definition file.
''' </summary>
Public Class BeansProxy

    Private m_BeanList As New List(Of XmlProxy.BeanProxy)

    Public ReadOnly Property BeanList() As List(Of XmlProxy.BeanProxy)
        Get
            Return m_BeanList
        End Get
    End Property

    ''' <summary>
    ''' The first definition with this name, or Nothing.
    ''' </summary>
    Friend Function FindBean(ByVal _name As String) As XmlProxy.BeanProxy
        Return m_BeanList.Find(Function(b) b.Name = _name)
    End Function

End Class
