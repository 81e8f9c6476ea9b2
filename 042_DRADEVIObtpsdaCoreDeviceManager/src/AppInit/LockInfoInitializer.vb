Imports DRADEVIO.bt.psda.Core.DataContainer
Imports DRADEVIO.bt.psda.Core.DataContainer.BeanDefine

Namespace AppInit
    ''' <summary>
    ''' Makes the seed of the lock beans (Key, JobID) from LockInfoBeansDefine.xml in the system folder.
    ''' </summary>
    Public Class LockInfoInitializer
        Public Shared Function CreateLockInfoBean(ByVal appSystemFolder As String) As Bean
            Return BeanFactory.CreateInstanceByBeanName(ProxyLoader.CreateIntance(appSystemFolder + "\LockInfoBeansDefine.xml"), "LockInfoBean")
        End Function
    End Class
End Namespace
