Imports System.IO
Imports System.Reflection
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v3.ExternalAppInterface.InterfaceDefine

Namespace plugin.loader
    ''' <summary>
    ''' Finds what the runtime folder offers: one instance of every non-abstract device plugin
    ''' (AbstractDevicePlugin subclass), and of every external application launcher
    ''' (IExternalAppLauncher), in the *.dll files of a folder.
    ''' </summary>
    Public Class CDevicePluginLoader

        Public Shared Function LoadDevicePlugins(ByVal pluginFolder As String) As List(Of AbstractDevicePlugin)
            Return LoadInstances(Of AbstractDevicePlugin)(pluginFolder)
        End Function

        Public Shared Function LoadExternalAppLaunchers(ByVal pluginFolder As String) As List(Of IExternalAppLauncher)
            Return LoadInstances(Of IExternalAppLauncher)(pluginFolder)
        End Function

        Private Shared Function LoadInstances(Of T)(ByVal pluginFolder As String) As List(Of T)
            Dim result As New List(Of T)
            If Not Directory.Exists(pluginFolder) Then Return result
            For Each fileName As String In Directory.GetFiles(pluginFolder, "*.dll")
                Dim types As Type()
                Try
                    types = Assembly.LoadFrom(fileName).GetTypes()
                Catch ex As ReflectionTypeLoadException
                    ' A plugin's helper assembly may lack some of its references; its loadable types still count.
                    types = ex.Types
                Catch ex As BadImageFormatException
                    ' Not a .NET assembly.
                    Continue For
                End Try
                For Each candidate As Type In types
                    If candidate IsNot Nothing AndAlso candidate.IsClass AndAlso Not candidate.IsAbstract AndAlso GetType(T).IsAssignableFrom(candidate) Then
                        result.Add(CType(Activator.CreateInstance(candidate), T))
                    End If
                Next
            Next
            Return result
        End Function

    End Class
End Namespace
