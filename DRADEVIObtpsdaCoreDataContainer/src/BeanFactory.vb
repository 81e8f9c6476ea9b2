Imports DRADEVIO.bt.psda.Core.DataContainer.BeanDefine

''' <summary>
''' Makes beans that hold every property of their definition, set to its default value
''' (an empty list for a list of beans).
''' </summary>
Public Class BeanFactory

    Public Shared Function CreateInstanceByProxyObject(ByVal beans As BeansProxy, ByVal proxy As XmlProxy.BeanProxy) As Bean
        Dim objBean As New Bean(proxy.Name)
        For Each p As XmlProxy.PropertyProxy In proxy.PropertyInfo
            If p.ItemBeanName IsNot Nothing Then
                objBean.SetValue(p.Name, New List(Of Bean))
            Else
                objBean.SetValue(p.Name, p.ToValue(p.DefaultValue))
            End If
        Next
        Return objBean
    End Function

    ''' <summary>
    ''' Nothing when the definitions hold no bean of that name.
    ''' </summary>
    Public Shared Function CreateInstanceByBeanName(ByVal beans As BeansProxy, ByVal beanName As String) As Bean
        Dim proxy As XmlProxy.BeanProxy = beans.FindBean(beanName)
        If proxy Is Nothing Then Return Nothing
        Return CreateInstanceByProxyObject(beans, proxy)
    End Function

End Class
