Imports System.IO
Imports System.Reflection
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace plugin.loader
    ''' <summary>
    ''' Finds the device plugins: one instance of every non-abstract AbstractDevicePlugin subclass
    ''' in the *.dll files of a folder.
    ''' </summary>
    Public Class CDevicePluginLoader

        Public Shared Function LoadDevicePlugins(ByVal pluginFolder As String) As List(Of AbstractDevicePlugin)
            Dim result As New List(Of AbstractDevicePlugin)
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
                For Each t As Type In types
                    If t IsNot Nothing AndAlso Not t.IsAbstract AndAlso t.IsSubclassOf(GetType(AbstractDevicePlugin)) Then
                        result.Add(CType(Activator.CreateInstance(t), AbstractDevicePlugin))
                    End If
                Next
            Next
            Return result
        End Function

    End Class
End Namespace
