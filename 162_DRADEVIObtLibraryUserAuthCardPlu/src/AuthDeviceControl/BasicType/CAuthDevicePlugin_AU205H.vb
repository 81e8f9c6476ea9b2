' Adapts an externally installed multi-card reader library to the CAuthDevicePlugin contract.
' CreateInstance records the library folder from an HKEY_LOCAL_MACHINE registry value. It builds
' the support list from six built-in card classes plus four CCardInfo_Extra definitions made from
' the constants below. GetCardID validates the request, loads the DLL by reflection and shows its
' wait form modally, exchanging settings and results through a Hashtable held in the form's Tag.
' Only the first requested card type drives the settings: getCardType names it, getMaxLength sizes
' it, and setCardParameter decodes the comma-separated Config string by that name.
Imports Microsoft.Win32
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Namespace AuthDeviceControl.BasicType
    Public Class CAuthDevicePlugin_AU205H
        Inherits CAuthDevicePlugin


        ''' <summary> Registry key name </summary>
        Private Const REG_KEY_NAME As String = "AU205HPath"
        ''' <summary> Constant : Library name </summary>
        Private Const CONST_LIBRARY_NAME = "AU205HPlugin.dll"
        ''' <summary> Constant : Read form class </summary>
        Private Const CONST_READ_FORM_CLASS = "DRADEVIO.bt.psda.Library.AU205HPlugin.WaitCardWindow"
        ''' <summary> Constant : Version </summary>
        Private Const CONST_VERSION = "1.0.0"


        ''' <summary>
        ''' Offset in the configuration array of the four-character ASCII reader name that
        ''' IsTargetConfigData compares.
        ''' </summary>
        Private Const CONFIG_INDEX_READERNAME = 100
        Private Const CONFIG_VALUE_CARDTYPE As Byte = &H50
        Private Const CONFIG_VALUE_READERNAME As String = "CDMN"

        ''' <summary>
        ''' For extra card type definition. Indala
        ''' </summary>
        Private Const INDALA_CARD_ID = "ExtraCardType_116"
        Private Const INDALA_CARD_TYPE = "ExtraCardType_116"
        Private Const INDALA_DISP_CARD_NAME = "Indala"
        Private Const INDALA_REQUIRED_PADDING = False
        ''' <summary>
        ''' getMaxLength sends this as the maximum ID length for the type; the other three extra
        ''' types use the same 512.
        ''' </summary>
        Private Const INDALA_MAXLEN As Integer = 512

        ''' <summary>
        ''' For extra card type definition. MifarePid
        ''' </summary>
        Private Const MIFARE_E_CARD_ID = "ExtraCardType_120"
        ''' <summary>
        ''' These card-type strings must equal what getCardType returns for the matching enum
        ''' members, because setCardParameter picks its Config decoding by comparing against them.
        ''' </summary>
        Private Const MIFARE_E_CARD_TYPE = "ExtraCardType_120"
        Private Const MIFARE_E_DISP_CARD_NAME As String = "MIFARE(PID) ID指定"
        Private Const MIFARE_E_REQUIRED_PADDING = False
        Private Const MIFARE_E_MAXLEN As Integer = 512

        ''' <summary>
        ''' For extra card type definition. HidiClassE
        ''' </summary>
        Private Const HIDICLASS_E_CARD_ID = "ExtraCardType_121"
        Private Const HIDICLASS_E_CARD_TYPE = "ExtraCardType_121"
        Private Const HIDICLASS_E_DISP_CARD_NAME As String = "HID iClass ID指定"
        Private Const HIDICLASS_E_REQUIRED_PADDING = False
        Private Const HIDICLASS_E_MAXLEN As Integer = 512

        ''' <summary>
        ''' For extra card type definition. HID iClass Seos
        ''' </summary>
        Private Const HIDICLASS_SEOS_CARD_ID = "ExtraCardType_122"
        Private Const HIDICLASS_SEOS_CARD_TYPE = "ExtraCardType_122"
        Private Const HIDICLASS_SEOS_DISP_CARD_NAME As String = "HID iClass Seos"
        Private Const HIDICLASS_SEOS_REQUIRED_PADDING = False
        Private Const HIDICLASS_SEOS_MAXLEN As Integer = 512

        ''' <summary>
        ''' Registry subkey path under HKEY_LOCAL_MACHINE, kept so GetCardID can re-check
        ''' installation on each read.
        ''' </summary>
        Private m_RegPath As String

        ''' <overloads>
        '''  新規に insance を生成して返します。
        ''' </overloads>
        Public Overloads Shared Function CreateInstance(ByVal RegPath As String) As CAuthDevicePlugin_AU205H
            Dim instance As New CAuthDevicePlugin_AU205H()
            instance.m_RegPath = RegPath

            instance.ID = ID_AU_205H
            instance.Version = CONST_VERSION
            instance.PluginName = ID_AU_205H
            instance.LibraryName = CONST_LIBRARY_NAME
            instance.ReadFormClass = CONST_READ_FORM_CLASS
            ' AppPath is fixed at creation; later registry changes affect only the IsInstalled
            ' check, not where the DLL is loaded from.
            instance.AppPath = getInstallBasePath(RegPath)


            instance.SupportCardList.Add(New CCardInfo_HID)
            instance.SupportCardList.Add(New CCardInfo_HIDiClass)
            instance.SupportCardList.Add(New CCardInfo_TypeA)
            instance.SupportCardList.Add(New CCardInfo_Multiple)
            instance.SupportCardList.Add(New CCardInfo_FeliCa)
            instance.SupportCardList.Add(New CCardInfo_MifarePid)

            ' Indala
            Dim indalaCardInfo As CCardInfo = New CCardInfo_Extra()
            ' Indala takes its display name from a constant, while the three definitions below
            ' take theirs from resources; all four disable padding.
            indalaCardInfo.ID = INDALA_CARD_ID
            indalaCardInfo.Name = INDALA_CARD_TYPE
            indalaCardInfo.CardTypeInfo.DisplayCardName = INDALA_DISP_CARD_NAME
            indalaCardInfo.SetCardType(INDALA_CARD_TYPE)
            indalaCardInfo.RequrePadding = INDALA_REQUIRED_PADDING
            indalaCardInfo.MaxLength = INDALA_MAXLEN
            instance.SupportCardList.Add(indalaCardInfo)

            ' For extra card type definition. MifarePid
            Dim mifareExtCardInfo As CCardInfo = New CCardInfo_Extra()
            mifareExtCardInfo.ID = MIFARE_E_CARD_ID
            mifareExtCardInfo.Name = MIFARE_E_CARD_TYPE
            mifareExtCardInfo.CardTypeInfo.DisplayCardName = My.Resources.CardType_MiFareE
            mifareExtCardInfo.SetCardType(MIFARE_E_CARD_TYPE)
            mifareExtCardInfo.RequrePadding = MIFARE_E_REQUIRED_PADDING
            mifareExtCardInfo.MaxLength = MIFARE_E_MAXLEN
            instance.SupportCardList.Add(mifareExtCardInfo)

            ' For extra card type definition. HidiClassE
            Dim hidiClassEExtCardInfo As CCardInfo = New CCardInfo_Extra()
            hidiClassEExtCardInfo.ID = HIDICLASS_E_CARD_ID
            hidiClassEExtCardInfo.Name = HIDICLASS_E_CARD_TYPE
            hidiClassEExtCardInfo.CardTypeInfo.DisplayCardName = My.Resources.CardType_HidIClassE
            hidiClassEExtCardInfo.SetCardType(HIDICLASS_E_CARD_TYPE)
            hidiClassEExtCardInfo.RequrePadding = HIDICLASS_E_REQUIRED_PADDING
            hidiClassEExtCardInfo.MaxLength = HIDICLASS_E_MAXLEN
            instance.SupportCardList.Add(hidiClassEExtCardInfo)

            ' For extra card type definition. HID iClass Seos
            Dim hidiClassSeosExtCardInfo As CCardInfo = New CCardInfo_Extra()
            hidiClassSeosExtCardInfo.ID = HIDICLASS_SEOS_CARD_ID
            hidiClassSeosExtCardInfo.Name = HIDICLASS_SEOS_CARD_TYPE
            hidiClassSeosExtCardInfo.CardTypeInfo.DisplayCardName = My.Resources.CardType_HidIClassSeos
            hidiClassSeosExtCardInfo.SetCardType(HIDICLASS_SEOS_CARD_TYPE)
            hidiClassSeosExtCardInfo.RequrePadding = HIDICLASS_SEOS_REQUIRED_PADDING
            hidiClassSeosExtCardInfo.MaxLength = HIDICLASS_SEOS_MAXLEN
            instance.SupportCardList.Add(hidiClassSeosExtCardInfo)

            Return instance
        End Function

        ''' <summary> Get card ID </summary>
        ''' <param name="parent">Parent form </param>
        ''' <param name="ReadCardTypeList">Target readable card type</param>
        Public Overrides Function GetCardID(ByVal parent As System.Windows.Forms.Form, ByVal ReadCardTypeList As List(Of CCardTypeInfo.ECardType), ByVal Config As String, ByVal TimeOut As Integer) As Boolean
            ' Each False return sets ReadResult first, and True is returned only when the dialog
            ' closes with OK.
            Dim assembly As Assembly = Nothing
            Dim parameterHash As Hashtable = New Hashtable
            ' Declared before the Try so the Finally block disposes the form on every exit once it
            ' exists, including failures.
            Dim readForm As Form = Nothing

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
                    ' ExtraCardType_143 skips the support check; getCardType and getMaxLength then
                    ' treat it like Multiple.
                    If (cardtype <> CCardTypeInfo.ECardType.ExtraCardType_143 AndAlso Not Me.IsSupportCardType(cardtype)) Then
                        Me.ReadResult = ReadResultEnum.NotSupportCardTypeError
                        Return False
                    End If
                Next

                Dim pluginfile As String = IO.Path.Combine(Me.AppPath, CONST_LIBRARY_NAME)
                Try
                    assembly = Assembly.LoadFrom(pluginfile)
                Catch ex As Exception
                    Me.ReadResult = ReadResultEnum.CreatePluginInstanceError
                    Return False
                End Try


                Try
                    ' A class name missing from the assembly makes GetType return Nothing, and the
                    ' FullName access then throws into this Catch.
                    Dim formTypeInAsm As Type = assembly.GetType(Me.ReadFormClass)
                    readForm = CType(assembly.CreateInstance(formTypeInAsm.FullName), Form)
                Catch ex As Exception
                    Me.ReadResult = ReadResultEnum.CreatePluginInstanceError
                    Return False
                End Try

                ' Only ReadCardTypeList(0) shapes the parameters; later entries must pass
                ' validation but do not otherwise affect the read.
                setCardParameter(parameterHash, ReadCardTypeList, Config, TimeOut)

                readForm.Tag = parameterHash
                Dim result As DialogResult = readForm.ShowDialog(parent)
                ' The form may replace Tag, so results come from whatever Hashtable it holds after
                ' the dialog closes.
                parameterHash = CType(readForm.Tag, Hashtable)
                Dim StatusString As String = CStr(parameterHash("StatusString"))

                Me.ReadResult = ReadResultEnum.None
                Me.ResultMessage = CStr(parameterHash("StatusString"))
                If (result = DialogResult.OK) Then
                    ' The ID is looked up under the upper-case form of the key, and Hashtable keys
                    ' are case-sensitive by default, so the plugin must store it under exactly
                    ' that spelling. The reported type is the first requested type, not one
                    ' detected from the card.
                    Me.ReadCardID = CStr(parameterHash(LOADABLE_PRMLIST_CARDID.ToUpper()))
                    Me.ReadCardType = ReadCardTypeList(0)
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
                If (readForm IsNot Nothing) Then
                    readForm.Dispose()
                End If
            End Try
            Return True
        End Function

        ''' <summary>
        ''' True when the four bytes from offset 100 decode as ASCII to CDMN. A null array, or one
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
        ''' With no registry key or value the combined path is just the file name, resolved against
        ''' the current directory.
        ''' </summary>
        Public Shared Function IsInstalled(ByVal RegPath As String) As Boolean
            Dim appPath As String = IO.Path.Combine(getInstallBasePath(RegPath), CONST_LIBRARY_NAME)

            Dim fi As New System.IO.FileInfo(appPath)
            Return fi.Exists
        End Function

        ''' <summary>
        ''' Opens the subkey read-only. A missing key returns "", and a missing value becomes ""
        ''' through Convert.ToString.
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
        ''' Sets the common keys first, then branches on the string from getCardType. HidiClass
        ''' passes Config as the read length, the MIFARE and iClass variants decode comma-separated
        ''' fields, and every other type passes Config unchanged as the private setting. Item
        ''' assignment overwrites, so repeated keys do not throw.
        ''' </summary>
        Private Sub setCardParameter(ByVal parameterHash As Hashtable, ByVal CardTypeList As List(Of CCardTypeInfo.ECardType), ByVal Config As String, ByVal TimeOut As Integer)
            parameterHash.Item(LOADABLE_PRMLIST_MAXLENGTH) = getMaxLength(CardTypeList(0))
            parameterHash.Item(LOADABLE_PRMLIST_PADDING) = False
            Dim CardType As String = getCardType(CardTypeList(0))
            parameterHash.Item(LOADABLE_PRMLIST_CARFTYPE) = CardType
            parameterHash.Item(LOADABLE_PRMLIST_TIMEOUT) = TimeOut
            parameterHash.Item(LOADABLE_PRMLIST_PADDINGDATA) = Convert.ToByte(255)
            ' Unlike the other branches, the HidiClass read length stays a raw string rather than
            ' a parsed number.
            If (CardType.Equals("HidiClass")) Then
                parameterHash.Item(LOADABLE_PRMLIST_READLENGTH) = Config
                Return
            ElseIf (CardType.Equals("MifarePid")) Then
                Try
                    ' Needs at least four fields: key 1, key 2, key number and block number, so
                    ' "A,B,1,4" sets KeyNo 1 and BlockNo 4. With fewer fields nothing is set. A
                    ' null Config or a non-numeric field throws into the empty Catch, and any keys
                    ' already assigned stay.
                    Dim decodeConfigString As String() = Config.Split(","c)
                    If (decodeConfigString.Length >= 4) Then
                        parameterHash.Item(LODABLE_PRMLIST_MifareKey1) = decodeConfigString(0)
                        parameterHash.Item(LODABLE_PRMLIST_MifareKey2) = decodeConfigString(1)
                        parameterHash.Item(LODABLE_PRMLIST_KeyNo) = Convert.ToInt16(decodeConfigString(2))
                        parameterHash.Item(LODABLE_PRMLIST_BlockNo) = Convert.ToInt16(decodeConfigString(3))
                    End If
                Catch ex As Exception
                End Try
                Return
            ElseIf (CardType.Equals(MIFARE_E_CARD_TYPE)) Then
                Try
                    ' The field order differs from MifarePid because the block number comes before
                    ' the key number: "A,B,4,1" sets BlockNo 4 and KeyNo 1. With seven or more
                    ' fields, as in "A,B,4,1,0,2,8", it also sets IdFormat 0, offset 2 and length
                    ' 8, and turns the extension flag on.
                    Dim decodeConfigString As String() = Config.Split(","c)
                    If (decodeConfigString.Length >= 4) Then
                        parameterHash.Item(LODABLE_PRMLIST_MifareKey1) = decodeConfigString(0)
                        parameterHash.Item(LODABLE_PRMLIST_MifareKey2) = decodeConfigString(1)
                        parameterHash.Item(LODABLE_PRMLIST_BlockNo) = Convert.ToInt16(decodeConfigString(2))
                        parameterHash.Item(LODABLE_PRMLIST_KeyNo) = Convert.ToInt16(decodeConfigString(3))
                        If (decodeConfigString.Length >= 7) Then
                            parameterHash.Item(LODABLE_PRMLIST_IdFormat) = Convert.ToInt16(decodeConfigString(4))
                            parameterHash.Item(LODABLE_PRMLIST_Mifare_E_Offset) = Convert.ToInt16(decodeConfigString(5))
                            parameterHash.Item(LODABLE_PRMLIST_Mifare_E_Length) = Convert.ToInt16(decodeConfigString(6))
                            parameterHash.Item(LODABLE_PRMLIST_IdExtensionFlag) = True
                        End If
                    End If
                Catch ex As Exception
                End Try
                Return
            ElseIf (CardType.Equals(HIDICLASS_E_CARD_TYPE)) Then
                Try
                    ' Needs five fields: extension flag, IdFormat, PacsLengthBit, SliceOffsetBit
                    ' and SliceLengthBit. "1,0,26,1,24" sets the flag True, format 0, 26, 1 and
                    ' 24. A failing field stops parsing and leaves the earlier keys set.
                    Dim decodeConfigString As String() = Config.Split(","c)
                    If (decodeConfigString.Length >= 5) Then
                        parameterHash.Item(LODABLE_PRMLIST_IdExtensionFlag) = ConvertTo_IDExtensionFlag(decodeConfigString(0))
                        parameterHash.Item(LODABLE_PRMLIST_IdFormat) = Convert.ToInt16(decodeConfigString(1))
                        parameterHash.Item(LODABLE_PRMLIST_PacsLengthBit) = Convert.ToInt16(decodeConfigString(2))
                        parameterHash.Item(LODABLE_PRMLIST_SliceOffsetBit) = Convert.ToInt16(decodeConfigString(3))
                        parameterHash.Item(LODABLE_PRMLIST_SliceLengthBit) = Convert.ToInt16(decodeConfigString(4))
                    End If
                Catch ex As Exception
                End Try
                Return
            ElseIf (CardType.Equals(HIDICLASS_SEOS_CARD_TYPE)) Then
                Try
                    ' Decodes exactly like the HidiClassE branch above, with the same five-field
                    ' layout.
                    Dim decodeConfigString As String() = Config.Split(","c)
                    If (decodeConfigString.Length >= 5) Then
                        parameterHash.Item(LODABLE_PRMLIST_IdExtensionFlag) = ConvertTo_IDExtensionFlag(decodeConfigString(0))
                        parameterHash.Item(LODABLE_PRMLIST_IdFormat) = Convert.ToInt16(decodeConfigString(1))
                        parameterHash.Item(LODABLE_PRMLIST_PacsLengthBit) = Convert.ToInt16(decodeConfigString(2))
                        parameterHash.Item(LODABLE_PRMLIST_SliceOffsetBit) = Convert.ToInt16(decodeConfigString(3))
                        parameterHash.Item(LODABLE_PRMLIST_SliceLengthBit) = Convert.ToInt16(decodeConfigString(4))
                    End If
                Catch ex As Exception
                End Try
                Return
            End If
            ' Reached for Hid, TypeA, Multiple and Felica, and for any type named by the enum
            ' member name, such as ExtraCardType_116.
            parameterHash.Item(LOADABLE_PRMLIST_PRIVATESETING) = Config
        End Sub

        ''' <summary>
        ''' Maps the enum to the name sent to the plugin form. Mifare is sent as TypeA,
        ''' ExtraCardType_143 shares Multiple, and unlisted members fall back to the enum member
        ''' name.
        ''' </summary>
        Private Function getCardType(ByVal oCardtype As CCardTypeInfo.ECardType) As String
            Select Case oCardtype
                Case CCardTypeInfo.ECardType.Hid
                    Return "Hid"
                Case CCardTypeInfo.ECardType.HidIClass
                    Return "HidiClass"
                Case CCardTypeInfo.ECardType.Mifare
                    Return "TypeA"
                Case CCardTypeInfo.ECardType.Multiple
                    Return "Multiple"
                Case CCardTypeInfo.ECardType.ExtraCardType_143
                    Return "Multiple"
                Case CCardTypeInfo.ECardType.Felica
                    Return "Felica"
                Case CCardTypeInfo.ECardType.MifarePid
                    Return "MifarePid"
                    ' For extra card type definition
                Case CCardTypeInfo.ECardType.ExtraCardType_120 ' MifareE
                    Return "ExtraCardType_120"
                Case CCardTypeInfo.ECardType.ExtraCardType_121 ' HidiClassE
                    Return "ExtraCardType_121"
                Case CCardTypeInfo.ECardType.ExtraCardType_122 ' HIDiClass Seos
                    Return "ExtraCardType_122"

                Case Else
                    Return oCardtype.ToString()
            End Select
        End Function

        ''' <summary>
        ''' ExtraCardType_143 shares the Multiple limit. A type with no Case falls out of the Select
        ''' and returns the Integer default of 0.
        ''' </summary>
        Private Function getMaxLength(ByVal oCardtype As CCardTypeInfo.ECardType) As Integer
            Select Case oCardtype
                Case CCardTypeInfo.ECardType.Mifare
                    Return 4
                Case CCardTypeInfo.ECardType.HidIClass
                    Return 16
                Case CCardTypeInfo.ECardType.Felica
                    Return 16
                Case CCardTypeInfo.ECardType.Multiple, CCardTypeInfo.ECardType.ExtraCardType_143
                    ' Multiple and ExtraCardType_143 get Integer.MaxValue, leaving ID length
                    ' effectively unbounded.
                    Return Integer.MaxValue
                Case CCardTypeInfo.ECardType.Hid
                    Return 16
                Case CCardTypeInfo.ECardType.MifarePid
                    Return 16
                Case CCardTypeInfo.ECardType.ExtraCardType_116
                    ' Returns length of Indala card ID.
                    Return INDALA_MAXLEN
                Case CCardTypeInfo.ECardType.ExtraCardType_120
                    ' Returns length of MifareE card ID.
                    Return MIFARE_E_MAXLEN
                Case CCardTypeInfo.ECardType.ExtraCardType_121
                    ' Returns length of HidiClassE card ID.
                    Return HIDICLASS_E_MAXLEN
                Case CCardTypeInfo.ECardType.ExtraCardType_122
                    ' Returns length of HidiClass Seos card ID.
                    Return HIDICLASS_SEOS_MAXLEN
            End Select
        End Function

        ''' <summary>
        ''' Only the exact string "1" yields True; "0", " 1", "true", empty and Nothing all yield
        ''' False.
        ''' </summary>
        Private Function ConvertTo_IDExtensionFlag(ByVal strFlag As String) As Boolean
            If (String.IsNullOrEmpty(strFlag)) Then
                Return False
            End If
            If (strFlag.Equals("1")) Then
                Return True
            Else
                Return False
            End If
        End Function

    End Class
End Namespace
