' Adapts an externally installed card-reading library to the CAuthDevicePlugin contract for a
' reader whose support list holds only the HIDiClass card info. CreateInstance reads the library
' folder from a registry value under HKEY_LOCAL_MACHINE and stores it in AppPath. GetCardID
' re-checks that the DLL exists, loads it by reflection, creates its reading form and shows it
' modally. Settings reach the form in a Hashtable set as its Tag, and the form returns results
' through the same Tag. IsTargetConfigData and AnalyzeConfigData read a raw configuration byte
' array at fixed offsets.
Imports Microsoft.Win32
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms

Namespace AuthDeviceControl.BasicType
    Public Class CAuthDevicePlugin_AU202H
        Inherits CAuthDevicePlugin
        Private Const REG_KEY_NAME As String = "AU202HPath"
        Private Const CONST_LIBRARY_NAME = "hiclalib.dll"
        Private Const CONST_READ_FORM_CLASS = "DRADEVIO.bt.psda.Library.hiclalib.CardReadingForm"
        Private Const CONST_VERSION = "2.1.0"
        ''' <summary>
        ''' Hashtable key under which setCardParameter passes the ID read length to the plugin form.
        ''' </summary>
        Public Const LOADABLE_PRMLIST_READLENGTH As String = "ReadLength"
        Private m_RegPath As String

        Public Const CONFIG_NAME_IDLENGTH As String = "IDLENGTH"
        ''' <summary>
        ''' Offset in the configuration array where IsTargetConfigData expects a four-character
        ''' ASCII reader name.
        ''' </summary>
        Private Const CONFIG_INDEX_READERNAME = 100
        ''' <summary>
        ''' Offset of the single byte that AnalyzeConfigData reports as the ID length.
        ''' </summary>
        Private Const CONFIG_INDEX_IDLENGTH As Integer = 106

        Private Const CONFIG_VALUE_CARDTYPE As Byte = &H51
        Private Const CONFIG_VALUE_READERNAME As String = "RW10"
        Public Shared Function IsInstalled(ByVal RegPath As String) As Boolean
            ' With no registry key or value the base path is empty, so the combined path is just
            ' the file name and is resolved against the process's current directory.
            Dim appPath As String = IO.Path.Combine(getInstallBasePath(RegPath), CONST_LIBRARY_NAME)

            Dim fi As New System.IO.FileInfo(appPath)
            Return fi.Exists
        End Function
        Public Overloads Shared Function CreateInstance(ByVal RegPath As String) As CAuthDevicePlugin_AU202H
            Dim instance As New CAuthDevicePlugin_AU202H()
            instance.m_RegPath = RegPath

            instance.ID = ID_AU_202H
            instance.Version = CONST_VERSION
            instance.PluginName = ID_AU_202H
            instance.LibraryName = CONST_LIBRARY_NAME
            instance.ReadFormClass = CONST_READ_FORM_CLASS
            ' AppPath is resolved only here, so a later registry change affects the IsInstalled
            ' check in GetCardID but not the folder the DLL is loaded from.
            instance.AppPath = getInstallBasePath(RegPath)
            instance.SupportCardList.Add(New CCardInfo_HIDiClass)
            Return instance
        End Function
        ''' <summary> Get card ID </summary>
        ''' <param name="parent">Parent form </param>
        ''' <param name="ReadCardTypeList">Target readable card type</param>
        Public Overrides Function GetCardID(ByVal parent As System.Windows.Forms.Form, ByVal ReadCardTypeList As List(Of CCardTypeInfo.ECardType), ByVal Config As String, ByVal TimeOut As Integer) As Boolean
            ' The checks run in order: installed, list non-empty, every type supported. The first
            ' failure decides ReadResult, and each False return sets ReadResult before leaving.
            Dim assembly As Assembly = Nothing
            Dim parameterHash As Hashtable = New Hashtable

            Try
                If (Not IsInstalled(Me.m_RegPath)) Then
                    Me.ReadResult = ReadResultEnum.NotInstalledError
                    Return False
                End If

                If (ReadCardTypeList Is Nothing OrElse ReadCardTypeList.Count = 0) Then
                    Me.ReadResult = ReadResultEnum.ParameterError
                    Return False
                End If
                For Each cardtype In ReadCardTypeList
                    If (Not Me.IsSupportCardType(cardtype)) Then
                        Me.ReadResult = ReadResultEnum.NotSupportCardTypeError
                        Return False
                    End If
                Next

                Dim pluginfile As String = IO.Path.Combine(Me.AppPath, CONST_LIBRARY_NAME)
                Try
                    ' LoadFrom keeps the assembly loaded in the application domain; the Finally
                    ' clause only drops the local reference.
                    assembly = Assembly.LoadFrom(pluginfile)
                Catch ex As Exception
                    Me.ReadResult = ReadResultEnum.CreatePluginInstanceError
                    Return False
                End Try


                Dim readForm As Form
                Try
                    ' A class name missing from the assembly makes GetType return Nothing, so
                    ' reading FullName throws into this Catch as a plugin-creation error.
                    Dim formTypeInAsm As Type = assembly.GetType(Me.ReadFormClass)
                    readForm = CType(assembly.CreateInstance(formTypeInAsm.FullName), Form)
                Catch ex As Exception
                    Me.ReadResult = ReadResultEnum.CreatePluginInstanceError
                    Return False
                End Try

                setCardParameter(parameterHash, ReadCardTypeList, Config, TimeOut)

                ' The form reads its settings from Tag and may replace it, so Tag is read back
                ' after the dialog closes to collect StatusString, StatusCode and the card ID.
                readForm.Tag = parameterHash
                Dim result As DialogResult = readForm.ShowDialog(parent)
                parameterHash = CType(readForm.Tag, Hashtable)
                readForm.Dispose()
                Dim StatusString As String = CStr(parameterHash("StatusString"))

                Me.ReadResult = ReadResultEnum.None
                Me.ResultMessage = CStr(parameterHash("StatusString"))
                If (result = DialogResult.OK) Then
                    ' The ID arrives as a byte array and is stored as text through byte2hex; the
                    ' type is always reported as HidIClass whatever list was passed.
                    Me.ReadCardID = byte2hex(CType(parameterHash(LOADABLE_PRMLIST_CARDID), Byte()))
                    Me.ReadCardType = CCardTypeInfo.ECardType.HidIClass
                    Me.ReadResult = ReadResultEnum.Success
                Else
                    ' CInt turns a missing StatusCode into 0, and every code maps to ReadError.
                    Dim StatusCode As Integer = CInt(parameterHash("StatusCode"))
                    Select Case StatusCode
                        Case &H386
                            Me.ReadResult = ReadResultEnum.ReadError
                        Case Else
                            Me.ReadResult = ReadResultEnum.ReadError
                    End Select
                    Return False
                End If
            Catch ex As Exception
                Me.ReadResult = ReadResultEnum.UnexpectedError
                Return False
            Finally
                assembly = Nothing
            End Try
            Return True
        End Function
        ''' <summary>
        ''' Reports the byte at offset 106 as a decimal string under IDLENGTH, so a byte of 8 gives
        ''' "8". The array must hold at least 107 bytes or IndexOutOfRangeException reaches the
        ''' caller.
        ''' </summary>
        Public Overrides Function AnalyzeConfigData(ByVal config() As Byte) As Dictionary(Of String, String)
            Dim perameterList As New Dictionary(Of String, String)
            perameterList(CONFIG_NAME_IDLENGTH) = Me.hexToIntStr(config(CONFIG_INDEX_IDLENGTH))
            Return perameterList
        End Function

        ''' <summary>
        ''' True when the four bytes from offset 100 decode as ASCII to RW10. A null array, or one
        ''' of 101 to 103 bytes, throws inside the Try and yields False.
        ''' </summary>
        Public Overrides Function IsTargetConfigData(config() As Byte) As Boolean
            Dim temp(3) As Byte
            Dim targetValue As String = ""
            Try
                If (config.Length > CONFIG_INDEX_READERNAME) Then
                    Array.Copy(config, CONFIG_INDEX_READERNAME, temp, 0, 4)
                    targetValue = System.Text.Encoding.ASCII.GetString(temp)
                    If (CONFIG_VALUE_READERNAME.Equals(targetValue)) Then
                        Return True
                    End If
                End If
                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Formats the byte as a plain decimal number, so 0x1A becomes "26".
        ''' </summary>
        Private Function hexToIntStr(ByVal source As Byte) As String
            Return Convert.ToString(source)
        End Function
        ''' <summary>
        ''' Opens the subkey read-only. A missing key returns "", and a missing value also becomes
        ''' "" because Convert.ToString maps Nothing to an empty string.
        ''' </summary>
        Private Shared Function getInstallBasePath(ByVal RegPath As String) As String
            Using regKey As RegistryKey = Registry.LocalMachine.OpenSubKey(RegPath, False)
                If (regKey Is Nothing) Then
                    Return ""
                End If
                Dim path As String = Convert.ToString(regKey.GetValue(REG_KEY_NAME))
                Return path
            End Using
        End Function
        ''' <summary>
        ''' Sends fixed settings: IDs capped at 16 bytes and padded with 0xFF, and a timeout of 3,
        ''' plus a read length parsed from Config. Add throws on duplicate keys, so this needs the
        ''' fresh Hashtable that GetCardID creates.
        ''' </summary>
        Private Sub setCardParameter(ByVal parameterHash As Hashtable, ByVal ReadCardTypeList As List(Of CCardTypeInfo.ECardType), ByVal Config As String, ByVal TimeOut As Integer)
            Dim MaxLen As Integer = 16
            parameterHash.Add(LOADABLE_PRMLIST_MAXLENGTH, MaxLen)
            parameterHash.Add(LOADABLE_PRMLIST_PADDING, True)
            parameterHash.Add(LOADABLE_PRMLIST_PADDINGDATA, Convert.ToByte(255))
            parameterHash.Add(LOADABLE_PRMLIST_TIMEOUT, 3)
            parameterHash.Add(LOADABLE_PRMLIST_READLENGTH, extractIdLength(Config))
        End Sub
        ''' <summary>
        ''' Parses Config as a 16-bit integer and falls back to 4. "8" gives 8, while "abc", "70000"
        ''' (overflow) and an explicit "-1" all give 4. Nothing converts to 0.
        ''' </summary>
        Private Function extractIdLength(ByVal config As String) As Integer
            Dim ret As Integer = -1
            Try
                ret = Convert.ToInt16(config)
            Catch ex As Exception
            End Try
            If (ret <> -1) Then
                Return ret
            End If

            Return 4
        End Function

    End Class
End Namespace
