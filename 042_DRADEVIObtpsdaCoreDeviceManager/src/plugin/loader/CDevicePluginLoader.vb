Imports System.IO
Imports System.Reflection
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v3.ExternalAppInterface.InterfaceDefine

Namespace plugin.loader
    ''' <summary>
    ''' Finds what the runtime folder offers: one instance of every non-abstract device plugin
    ''' (AbstractDevicePlugin subclass), and of every external application launcher
    ''' (IExternalAppLauncher), in the *.dll files of a folder; and the entry classes of the
    ''' function plugins.
    ''' </summary>
    Public Class CDevicePluginLoader

        Public Shared Function LoadDevicePlugins(ByVal pluginFolder As String) As List(Of AbstractDevicePlugin)
            Return LoadInstances(Of AbstractDevicePlugin)(pluginFolder)
        End Function

        Public Shared Function LoadExternalAppLaunchers(ByVal pluginFolder As String) As List(Of IExternalAppLauncher)
            Return LoadInstances(Of IExternalAppLauncher)(pluginFolder)
        End Function

        ''' <summary>
        ''' The entry classes of the function plugins: the GUI.CWizardControl of each
        ''' DRADEVIO.bt.psa.PluginFunction.* assembly, and each wizard of a plugin that holds
        ''' several (the subclasses of its Wizard.CWizard, as 004's). They share no base type; the
        ''' program creates them with (devices, GUI-settings path, [owner,] options) and calls Execute.
        ''' </summary>
        Public Shared Function LoadFunctionPlugins(ByVal pluginFolder As String) As List(Of Type)
            Return FindTypes(pluginFolder, Function(candidate) candidate.IsPublic AndAlso candidate.Namespace IsNot Nothing AndAlso candidate.Namespace.StartsWith(FUNCTION_PLUGIN_NAMESPACE) AndAlso _
                (candidate.Name = "CWizardControl" OrElse (Not candidate.IsAbstract AndAlso candidate.BaseType IsNot Nothing AndAlso candidate.BaseType.Name = "CWizard")))
        End Function

        Public Const FUNCTION_PLUGIN_NAMESPACE As String = "DRADEVIO.bt.psa.PluginFunction."

        Private Shared Function LoadInstances(Of T)(ByVal pluginFolder As String) As List(Of T)
            Return FindTypes(pluginFolder, Function(candidate) candidate.IsClass AndAlso Not candidate.IsAbstract AndAlso GetType(T).IsAssignableFrom(candidate)).ConvertAll(Function(found) CType(Activator.CreateInstance(found), T))
        End Function

        ''' <summary>The folders searched by ResolveFromPluginFolders, in the order they were loaded.</summary>
        Private Shared ReadOnly ResolveFolders As New List(Of String)

        ''' <summary>
        ''' An assembly that the program's folder and config don't give is the one of that name in a plugin folder,
        ''' whatever version is asked for: the program's .exe.config holds no binding redirects for what its plugins
        ''' bring (a preserialized resource names its reader in System.Resources.Extensions 4.0.0.0, and the plugins
        ''' ship 8.0 in the runtime folder).
        ''' </summary>
        Private Shared Function ResolveFromPluginFolders(ByVal sender As Object, ByVal args As ResolveEventArgs) As Assembly
            For Each folder As String In ResolveFolders
                Dim fileName As String = Path.Combine(folder, New AssemblyName(args.Name).Name & ".dll")
                If File.Exists(fileName) Then Return Assembly.LoadFrom(fileName)
            Next
            Return Nothing
        End Function

        Private Shared Function FindTypes(ByVal pluginFolder As String, ByVal match As Func(Of Type, Boolean)) As List(Of Type)
            Dim result As New List(Of Type)
            If Not Directory.Exists(pluginFolder) Then Return result
            If ResolveFolders.Count = 0 Then AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf ResolveFromPluginFolders
            If Not ResolveFolders.Contains(pluginFolder) Then ResolveFolders.Add(pluginFolder)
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
                    If candidate IsNot Nothing AndAlso match(candidate) Then result.Add(candidate)
                Next
            Next
            Return result
        End Function

    End Class
End Namespace
