' Reads and writes named values in the current user hive under a fixed application base path, in
' one subkey chosen when the object is built. Each value method opens the key, does one operation
' and closes it, so no handle stays open between calls. The key field only holds the latest
' handle. DeleteSubKey and CreateSubKey take paths relative to the base path, not to the
' instance's subkey.
Imports Microsoft.Win32

Namespace AppSetting
    '+--------------------------------------------------------------------------------------
    ' Class Name: CRegistry
    ' Function: accesses system registry
    ' Create Date: No Date
    ' Modify Date: Dec/20/2006
    ' Modify Date: Feb/4/2013
    '+--------------------------------------------------------------------------------------
    Public Class CRegistry
        Private myRegistry As RegistryKey
        Private key As RegistryKey
        Private myRegistryKey As String

        '//-----------------------------------------------
        '// const variable for user registry
        '//-----------------------------------------------
        Private Const REDISTRY_DIR As String = "SOFTWARE\SYVOZA JALNEVO\PSDAV4\Core"

        ''' <summary>
        ''' Private, so an instance can only be made with a subkey, and myRegistryKey is always set.
        ''' </summary>
        Private Sub New()
            myRegistry = Registry.CurrentUser
        End Sub

        Public Sub New(ByVal subkey As String)
            myRegistry = Registry.CurrentUser
            myRegistryKey = REDISTRY_DIR & "\" & subkey
        End Sub

        Public Function GetValue(ByVal sItem As String) As Object
            ' Opened read-only; a missing subkey is created and Nothing is returned, the same
            ' result as for an absent value.
            key = myRegistry.OpenSubKey(myRegistryKey)
            If key Is Nothing Then
                key = myRegistry.CreateSubKey(myRegistryKey)
                If key IsNot Nothing Then key.Close()
                Return Nothing
            End If

            Dim result As Object = key.GetValue(sItem)
            key.Close()
            Return result
        End Function

        Public Function HasValue(ByVal sItem As String) As Boolean
            key = myRegistry.OpenSubKey(myRegistryKey)
            If key Is Nothing Then
                Return False
            End If

            Dim itemList As String() = key.GetValueNames()
            key.Close()
            Dim exist As String
            For Each exist In itemList
                ' String.Equals compares ordinally and is case-sensitive, so the name must match
                ' its stored case exactly.
                If exist.Equals(sItem) = True Then
                    Return True
                End If
            Next

            Return False
        End Function

        Public Sub SetValue(ByVal sItem As String, ByVal value As Object)
            ' CreateSubKey opens an existing key writable or creates a missing one before the
            ' write.
            key = myRegistry.CreateSubKey(myRegistryKey)
            key.SetValue(sItem, value)
            key.Close()
        End Sub

        Public Sub DeleteValue(ByVal sItem As String)
            ' Checking through GetValue first makes a missing value a no-op instead of the
            ' exception RegistryKey.DeleteValue raises.
            If GetValue(sItem) Is Nothing Then Return

            key = myRegistry.OpenSubKey(myRegistryKey, True)
            key.DeleteValue(sItem)
            key.Close()
        End Sub

        Public Sub DeleteSubKey(ByVal sSubKey As String)
            Dim existing As RegistryKey = myRegistry.OpenSubKey(REDISTRY_DIR & "\" & sSubKey)
            If Not (existing Is Nothing) Then
                existing.Close()
                ' RegistryKey.DeleteSubKey raises if the subkey has child subkeys.
                myRegistry.DeleteSubKey(REDISTRY_DIR & "\" & sSubKey)
            End If
        End Sub

        Public Sub CreateSubKey(ByVal sSubKey As String)
            Dim existing As RegistryKey = myRegistry.OpenSubKey(REDISTRY_DIR & "\" & sSubKey)
            If existing Is Nothing Then
                existing = myRegistry.CreateSubKey(REDISTRY_DIR & "\" & sSubKey)
            End If
            If existing IsNot Nothing Then existing.Close()
        End Sub
    End Class
End Namespace
