' Gives the library one switch for the registry hive that holds its provider settings, either
' current user or local machine. The hive is held in a single Shared field, which
' CProviderDataController sets in its constructor. CreateSubKey and OpenSubKey read it on each
' call, so the latest setting applies to every caller in the process. Any other enum value falls
' back to the current user hive.
Imports Microsoft.Win32
Imports DRADEVIO.bt.psa.v2.Library.LDAPSearchLib.Constant
Imports DRADEVIO.bt.psa.v2.Library.LDAPSearchLib.Constant.Fixed

Namespace Utility
    '+--------------------------------------------------------------------------------------
    ' Class Name: RegistryUTL
    ' Function: To access windows registry
    ' Create Date: Oct/20/2005
    ' Modify Date: Dec/20/2006
    ' Modify Date: Feb/4/2013
    '+--------------------------------------------------------------------------------------
    Friend Class RegistryUTL

        ''' <summary>
        ''' Process-wide; it holds the enum's default value until a controller is constructed.
        ''' </summary>
        Private Shared myRegistryHKEYPlace As ERegistryHKEYPlace

        '****************************************************************************
        '    Function: RegistryHKEYPlace
        '    Param:
        '        in: ERegistryHKEYPlace
        '    Return:
        '        out: ERegistryHKEYPlace
        '    Memo: 
        '---------------------------------------------------------------------------
        '    History    : [Initial]     Oct/20/2005
        '                 [  Add  ]     
        '****************************************************************************
        Friend Shared Property RegistryHKEYPlace() As ERegistryHKEYPlace
            Get
                Return myRegistryHKEYPlace
            End Get
            Set(ByVal Value As ERegistryHKEYPlace)
                myRegistryHKEYPlace = Value
            End Set
        End Property

        '****************************************************************************
        '    Function: CreateSubKey
        '    Param:
        '        in: strPath
        '    Return:
        '        out: 
        '    Memo: 
        '---------------------------------------------------------------------------
        '    History    : [Initial]     Oct/20/2005
        '                 [  Add  ]     
        '****************************************************************************
        Friend Shared Function CreateSubKey(ByVal strPath As String) As RegistryKey
            ' Creates the path if it is absent or opens the existing key, writable in both cases;
            ' the caller owns the returned key and must close it.
            Select Case myRegistryHKEYPlace
                Case Fixed.ERegistryHKEYPlace.CURRENT_USER
                    Return Registry.CurrentUser.CreateSubKey(strPath)
                Case Fixed.ERegistryHKEYPlace.LOCAL_MACHINE
                    Return Registry.LocalMachine.CreateSubKey(strPath)
                Case Else
                    Return Registry.CurrentUser.CreateSubKey(strPath)
            End Select
        End Function

        '****************************************************************************
        '    Function: OpenSubKey
        '    Param:
        '        in: strPath
        '    Return:
        '        out: 
        '    Memo: 
        '---------------------------------------------------------------------------
        '    History    : [Initial]     Oct/20/2005
        '                 [  Add  ]     
        '****************************************************************************
        Friend Shared Function OpenSubKey(ByVal strPath As String) As RegistryKey
            ' Opens the key writable because the controller writes and deletes values through it;
            ' returns Nothing when the path does not exist, so a caller that needs the key must
            ' create it first, as the controller's constructor does.
            Select Case myRegistryHKEYPlace
                Case Fixed.ERegistryHKEYPlace.CURRENT_USER
                    Return Registry.CurrentUser.OpenSubKey(strPath, True)
                Case Fixed.ERegistryHKEYPlace.LOCAL_MACHINE
                    Return Registry.LocalMachine.OpenSubKey(strPath, True)
                Case Else
                    Return Registry.CurrentUser.OpenSubKey(strPath, True)
            End Select
        End Function

    End Class
End Namespace
