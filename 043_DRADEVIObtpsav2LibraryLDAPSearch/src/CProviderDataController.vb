' Keeps a list of LDAP directory provider settings in step with a registry key, where each
' provider occupies a numbered slot of eleven values. The constructor picks the registry hive,
' opens or creates the LDAP subkey and loads slots in order until it finds an empty one.
' ProviderInfoAdd, ProviderInfoEdit and ProviderInfoDelete each write the registry first and then
' update the in-memory collection the same way. Collection index n maps to slot n+1, so slots must
' stay contiguous. Passwords are stored encrypted with a key made of CODED_KEY plus the
' three-digit slot number.
Imports DRADEVIO.bt.psa.v2.Library.LDAPSearchLib.Constant
Imports DRADEVIO.bt.psa.v2.Library.LDAPSearchLib.Data
Imports DRADEVIO.bt.psa.v2.Library.LDAPSearchLib.Data.Info
Imports DRADEVIO.bt.psa.v2.Library.LDAPSearchLib.Utility

'+--------------------------------------------------------------------------------------
' Class Name: CProviderDataController
' Function: provider data control class
' Create Date: Oct/21/2005
' Modify Date: Dec/20/2006
' Modify Date: Feb/4/2013
'+--------------------------------------------------------------------------------------
Public Class CProviderDataController
    ''' <summary>
    ''' Holds providers in slot order; index n corresponds to registry slot n+1, which the add, edit
    ''' and delete methods rely on.
    ''' </summary>
    Private myProviderDataCollection As New CProviderDataCollection
    Private Const LDAP_REGISTRY_FOLDER As String = "LDAP"
    Private Const LDAP_REGISTRY_KEY As String = "lstDirName"
    ''' <summary>
    ''' Upper bound on the slots the constructor reads, so at most 100 providers are loaded.
    ''' </summary>
    Private Const MAX_INDEX_COUNT As Integer = 100
    ''' <summary>
    ''' Computed once per instance by NetworkUtl.GetMacAddressForKey; the constructor and the add,
    ''' edit and delete methods append a slot number to it to form the key for that slot's password
    ''' value.
    ''' </summary>
    Private CODED_KEY As String = NetworkUtl.GetMacAddressForKey()
    ''' <summary>
    ''' Base registry path given to the constructor; every method opens the LDAP folder beneath it.
    ''' </summary>
    Private myRegistryPath As String
    ''' <summary>
    ''' Replacing the collection through this setter does not touch the registry, so later add, edit
    ''' and delete calls work out slots from the new collection's count and indices.
    ''' </summary>
    Public Property ProviderDataCollection() As CProviderDataCollection
        Get
            Return myProviderDataCollection
        End Get
        Set(ByVal Value As CProviderDataCollection)
            myProviderDataCollection = Value
        End Set
    End Property


    '****************************************************************************
    '    Function: New
    '    Param:
    '        in: Constant.Fixed.ERegistryHKEYPlace->enmRegistryHKEYPlace
    '            String->strRegistryPath
    '    Return:
    '        out: 
    '    Memo: 
    '---------------------------------------------------------------------------
    '    History    : [Initial]     Oct/21/2005
    '                 [  Add  ]     
    '****************************************************************************
    Public Sub New(ByVal enmRegistryHKEYPlace As Fixed.ERegistryHKEYPlace, ByVal strRegistryPath As String)
        'Set Registry Place
        RegistryUTL.RegistryHKEYPlace = enmRegistryHKEYPlace
        ' RegistryUTL keeps the hive in shared state, so constructing another controller with a
        ' different hive changes where every instance reads and writes.
        myRegistryPath = strRegistryPath

        Dim RegistryKey As Microsoft.Win32.RegistryKey

        'Read Registry Table Here
        RegistryKey = RegistryUTL.OpenSubKey(myRegistryPath & "\" & LDAP_REGISTRY_FOLDER)
        ' OpenSubKey returns Nothing when the key is absent; creating it here gives the loop a
        ' key, and the add, edit and delete methods open it later without a fallback.
        If RegistryKey Is Nothing Then
            RegistryKey = RegistryUTL.CreateSubKey(myRegistryPath & "\" & LDAP_REGISTRY_FOLDER)
        End If
        ' The key is closed once loading ends; only the values read from it are kept.
        Using RegistryKey

        Dim i As Integer
        Dim strCurrentValue As String
        Dim strNextRegistryKey As String
        Dim objProviderDataInfo As CProviderDataInfo
        For i = 0 To MAX_INDEX_COUNT - 1
            ' Slot names are "lstDirName" plus a 1-based three-digit number, e.g. i = 0 gives
            ' "lstDirName001", and its directory name value is "lstDirName00100".
            strNextRegistryKey = LDAP_REGISTRY_KEY & (i + 1).ToString.PadLeft(3, "0")
            strCurrentValue = RegistryKey.GetValue(strNextRegistryKey & "00")
            ' A missing value comes back as Nothing, which VB treats as equal to "", so loading
            ' stops at the first slot without a directory name and never reads the slots after it.
            If strCurrentValue = "" Then Exit For
            objProviderDataInfo = New CProviderDataInfo
            With objProviderDataInfo
                .DirName = strCurrentValue
                .ServerAddress = RegistryKey.GetValue(strNextRegistryKey & "01")
                .SerchRoot = RegistryKey.GetValue(strNextRegistryKey & "02")
                .PortNumber = RegistryKey.GetValue(strNextRegistryKey & "03")
                ' MaxHitNumber, Timeout and SSL are Integer fields, so the strings written by
                ' ProviderInfoAdd and ProviderInfoEdit are converted back implicitly here; a
                ' non-numeric value raises a cast error.
                .MaxHitNumber = RegistryKey.GetValue(strNextRegistryKey & "04")
                .Timeout = RegistryKey.GetValue(strNextRegistryKey & "05")
                .Auth = RegistryKey.GetValue(strNextRegistryKey & "06")
                .UserName = RegistryKey.GetValue(strNextRegistryKey & "07")
                ' The key must use the same slot number as the one used for encryption, which is
                ' why ProviderInfoDelete re-encrypts passwords when it moves slots down.
                .Password = Seculity.CryptoAES.DecryptString(RegistryKey.GetValue(strNextRegistryKey & "08"), CODED_KEY & (i + 1).ToString.PadLeft(3, "0"))
                .SSL = RegistryKey.GetValue(strNextRegistryKey & "09")
                .DomainName = RegistryKey.GetValue(strNextRegistryKey & "10")
            End With
            myProviderDataCollection.Add(objProviderDataInfo)
        Next
        End Using
    End Sub

    ''' <summary>
    ''' Writes the provider to slot Count + 1, the first slot after the loaded ones; e.g. with three
    ''' providers loaded it writes slot 004 and the new item becomes index 3.
    ''' </summary>
    Public Sub ProviderInfoAdd(ByVal objProviderDataInfo As CProviderDataInfo)
        Dim RegistryKey As Microsoft.Win32.RegistryKey
        RegistryKey = RegistryUTL.OpenSubKey(myRegistryPath & "\" & LDAP_REGISTRY_FOLDER)
        Using RegistryKey

        Dim strNextRegistryKey As String
        strNextRegistryKey = LDAP_REGISTRY_KEY & (myProviderDataCollection.Count + 1).ToString.PadLeft(3, "0")
        With objProviderDataInfo
            RegistryKey.SetValue(strNextRegistryKey & "00", .DirName)
            RegistryKey.SetValue(strNextRegistryKey & "01", .ServerAddress)
            RegistryKey.SetValue(strNextRegistryKey & "02", .SerchRoot)
            RegistryKey.SetValue(strNextRegistryKey & "03", .PortNumber)
            ' Numeric fields are stored as strings and converted back by the constructor.
            RegistryKey.SetValue(strNextRegistryKey & "04", CStr(.MaxHitNumber))
            RegistryKey.SetValue(strNextRegistryKey & "05", CStr(.Timeout))
            RegistryKey.SetValue(strNextRegistryKey & "06", .Auth)
            RegistryKey.SetValue(strNextRegistryKey & "07", .UserName)
            ' Encrypted with the new slot number so that the constructor's decryption for that
            ' slot uses the same key.
            RegistryKey.SetValue(strNextRegistryKey & "08", Seculity.CryptoAES.EncryptString(.Password, CODED_KEY & (myProviderDataCollection.Count + 1).ToString.PadLeft(3, "0")))
            RegistryKey.SetValue(strNextRegistryKey & "09", CStr(.SSL))
            RegistryKey.SetValue(strNextRegistryKey & "10", .DomainName)
        End With
        End Using

        ' Must stay after the registry writes: adding first would raise Count and shift the slot
        ' number used above by one.
        myProviderDataCollection.Add(objProviderDataInfo)
    End Sub

    ''' <summary>
    ''' Overwrites slot intSettingIndex + 1, then copies the fields into the existing collection
    ''' item instead of replacing it, so any other reference to that item sees the new values.
    ''' </summary>
    Public Sub ProviderInfoEdit(ByVal objProviderDataInfo As CProviderDataInfo, ByVal intSettingIndex As Integer)
        Dim RegistryKey As Microsoft.Win32.RegistryKey
        RegistryKey = RegistryUTL.OpenSubKey(myRegistryPath & "\" & LDAP_REGISTRY_FOLDER)
        Using RegistryKey

        Dim strNextRegistryKey As String
        strNextRegistryKey = LDAP_REGISTRY_KEY & (intSettingIndex + 1).ToString.PadLeft(3, "0")
        With objProviderDataInfo
            RegistryKey.SetValue(strNextRegistryKey & "00", .DirName)
            RegistryKey.SetValue(strNextRegistryKey & "01", .ServerAddress)
            RegistryKey.SetValue(strNextRegistryKey & "02", .SerchRoot)
            RegistryKey.SetValue(strNextRegistryKey & "03", .PortNumber)
            RegistryKey.SetValue(strNextRegistryKey & "04", CStr(.MaxHitNumber))
            RegistryKey.SetValue(strNextRegistryKey & "05", CStr(.Timeout))
            RegistryKey.SetValue(strNextRegistryKey & "06", .Auth)
            RegistryKey.SetValue(strNextRegistryKey & "07", .UserName)
            RegistryKey.SetValue(strNextRegistryKey & "08", Seculity.CryptoAES.EncryptString(.Password, CODED_KEY & (intSettingIndex + 1).ToString.PadLeft(3, "0")))
            RegistryKey.SetValue(strNextRegistryKey & "09", CStr(.SSL))
            RegistryKey.SetValue(strNextRegistryKey & "10", .DomainName)
        End With
        End Using

        ' intSettingIndex must be a valid collection index; Item raises for any other value.
        With myProviderDataCollection.Item(intSettingIndex)
            .Auth = objProviderDataInfo.Auth
            .DirName = objProviderDataInfo.DirName
            .DomainName = objProviderDataInfo.DomainName
            .MaxHitNumber = objProviderDataInfo.MaxHitNumber
            .Password = objProviderDataInfo.Password
            .PortNumber = objProviderDataInfo.PortNumber
            .SerchRoot = objProviderDataInfo.SerchRoot
            .ServerAddress = objProviderDataInfo.ServerAddress
            .SSL = objProviderDataInfo.SSL
            .Timeout = objProviderDataInfo.Timeout
            .UserName = objProviderDataInfo.UserName
        End With
    End Sub

    ''' <summary>
    ''' Removes a provider and closes the gap so the slots stay contiguous for the constructor,
    ''' which stops loading at the first empty slot. With three providers, deleting index 0 deletes
    ''' slot 001's values, copies 002 to 001 and 003 to 002, then deletes slot 003.
    ''' </summary>
    Public Sub ProviderInfoDelete(ByVal intDeleteIndex As Integer)
        Dim i As Integer
        Dim RegistryKey As Microsoft.Win32.RegistryKey
        RegistryKey = RegistryUTL.OpenSubKey(myRegistryPath & "\" & LDAP_REGISTRY_FOLDER)
        Using RegistryKey

        Dim strCurrentRegistryKey As String
        strCurrentRegistryKey = LDAP_REGISTRY_KEY & (intDeleteIndex + 1).ToString.PadLeft(3, "0")
        Dim j As Integer
        ' Deletes the eleven values 00 to 10; RegistryKey.DeleteValue with one argument raises
        ' when a name is missing, so every field of the slot must exist.
        For j = 0 To 10
            RegistryKey.DeleteValue(strCurrentRegistryKey & (j).ToString.PadLeft(2, "0"))
        Next

        Dim strTempString As String
        Dim strNextRegistryKey As String
        ' True only when entries follow the deleted one; deleting the last entry needs no
        ' shifting.
        If myProviderDataCollection.Count > (intDeleteIndex + 1) Then
            For i = intDeleteIndex + 1 To myProviderDataCollection.Count - 1
                ' Here i is a 1-based slot number, and slot i receives the values of slot i + 1.
                strCurrentRegistryKey = LDAP_REGISTRY_KEY & (i).ToString.PadLeft(3, "0")
                strNextRegistryKey = LDAP_REGISTRY_KEY & (i + 1).ToString.PadLeft(3, "0")
                For j = 0 To 10
                    ' The password is decrypted with the source slot's key and re-encrypted with
                    ' the destination slot's key, because the key includes the slot number.
                    If j = 8 Then
                        strTempString = Seculity.CryptoAES.DecryptString(RegistryKey.GetValue(strNextRegistryKey & (j).ToString.PadLeft(2, "0")), CODED_KEY & _
                                                                         (i + 1).ToString.PadLeft(3, "0"))

                        RegistryKey.SetValue(strCurrentRegistryKey & (j).ToString.PadLeft(2, "0"), _
                                                                    Seculity.CryptoAES.EncryptString(strTempString, CODED_KEY & _
                                                                                                     (i).ToString.PadLeft(3, "0")))
                    Else
                        ' Other fields are copied as strings, the same form the add and edit
                        ' methods store.
                        RegistryKey.SetValue(strCurrentRegistryKey & (j).ToString.PadLeft(2, "0"), _
                                                     CStr(RegistryKey.GetValue(strNextRegistryKey & (j).ToString.PadLeft(2, "0"))))
                    End If
                Next
            Next
            ' Count has not dropped yet, so it names the last slot, whose values now also sit in
            ' the slot before it.
            strCurrentRegistryKey = LDAP_REGISTRY_KEY & myProviderDataCollection.Count.ToString.PadLeft(3, "0")
            For j = 0 To 10
                RegistryKey.DeleteValue(strCurrentRegistryKey & (j).ToString.PadLeft(2, "0"))
            Next

        End If
        End Using
        ' Runs last because the Count used above must still include the deleted item; Remove
        ' ignores an out-of-range index.
        myProviderDataCollection.Remove(intDeleteIndex)
    End Sub

End Class
