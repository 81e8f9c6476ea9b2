' Finds a card-reading plugin assembly through a machine-wide registry value, loads it by
' reflection and shows its reading form as a modal dialog over the caller's window. The
' constructor resolves the install folder once into m_BasePath. IsInstalled and ShowDialog both
' build the plugin path from that folder, so a missing registry value makes later calls fail at
' the file-existence check. Settings reach the plugin through a Hashtable placed in the form's
' Tag, and results come back the same way. ShowDialog then stores the status, the message, the hex
' card ID and the detected card type for the properties to return.
Imports System.IO
Imports System.Reflection
Imports Microsoft.Win32
Imports System.Xml


Public Class CFcfCampusCardPlugin

    ''' <summary>
    ''' Joined by getAppPath to the folder read from the registry; the plugin is loaded from that
    ''' full path.
    ''' </summary>
    Private Const EXEFILENAME As String = "SecureICCardPlugin2.dll" 'プラグインEXE名称
    ''' <summary>
    ''' Key under HKEY_LOCAL_MACHINE, opened read-only; its KEY_NAME value holds the plugin's
    ''' install folder.
    ''' </summary>
    Private Const PATH_REG_KEY As String = "SOFTWARE\SYVOZA JALNEVO\PSDAV2" 'EXEINFOレジストリ格納キー
    Private Const KEY_NAME As String = "AU201Ver210Path" 'EXEINFOバージョン2.1.0レジストリ値
    ''' <summary>
    ''' Full type name looked up in the loaded assembly; ShowDialog casts the created instance to
    ''' Form, so this type must derive from Form.
    ''' </summary>
    Private Const CARD_ASSEMBLY As String = "DRADEVIO.bt.psda.Library.SecureICCardPlugin.CardReadingForm" 'デスクトップ型プラグイン インターフェース ASSEMBLY
    ''' <summary>
    ''' Hashtable keys shared with the plugin; both sides must use these exact strings, because
    ''' values are stored and read back by key.
    ''' </summary>
    Public Const LOADABLE_PRMLIST_MAXLENGTH As String = "MaxLength" 'カード固有最大長
    Public Const LOADABLE_PRMLIST_PADDING As String = "Padding" 'Padding有りFLG
    Public Const LOADABLE_PRMLIST_CARFTYPE As String = "CardType" 'カード種別
    Public Const LOADABLE_PRMLIST_TIMEOUT As String = "TimeOut" 'タイムアウト秒
    Public Const LOADABLE_PRMLIST_PADDINGDATA As String = "PaddingData" 'Padding文字
    Public Const LOADABLE_PRMLIST_WITHTYPEA As String = "WithTypeA" 'タイプA有りFLG
    ''' <summary>
    ''' CardID and DetectCardType are read from the table after a successful read; setCardParameter
    ''' sends the other keys in.
    ''' </summary>
    Public Const LOADABLE_PRMLIST_CARDID As String = "CardID" 'カードID
    Public Const LOADABLE_PRMLIST_DETECTCARDTYPE As String = "DetectCardType" 'カード検出方式
    Public Const LOADABLE_PRMLIST_WITHNFC As String = "WithNFC" 'NFC有りのFLG

    ''' <summary>
    ''' Hex form of the last successfully read ID; a failed read leaves it unchanged.
    ''' </summary>
    Private m_CardID As String = ""
    Private m_ShowOpenDeviceError As Boolean = True
    ''' <summary>
    ''' Plugin status code, where 0 means success; it and m_ResultMessage change only after the
    ''' dialog has returned.
    ''' </summary>
    Private m_ReadResult As Integer = 0
    Private m_ResultMessage As String = ""
    ''' <summary>
    ''' Empty when the registry key is absent; Path.Combine then yields the bare file name, which
    ''' resolves against the current directory.
    ''' </summary>
    Private m_BasePath As String
    Private m_ReadDialogName As String = ""
    Private m_MaxLength As String = ""
    Private m_CardType As String = ""
    Private m_WithTypeA As Boolean = False
    Private m_WithNFC As Boolean = False

    Public Sub New()
        ' The registry is read only here, so a changed install location needs a new instance.
        m_BasePath = getInstallBasePath()
        ' Card type sent to the plugin unless CardType is set before ShowDialog; a successful read
        ' replaces it with the type the plugin detected.
        m_CardType = "FcfCampus"
    End Sub

    Private Function getInstallBasePath() As String
        Dim pathReg As RegistryKey
        Dim targetFilePath As String
        ' A missing key returns Nothing rather than throwing, which gives an empty base path.
        pathReg = Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
        If pathReg Is Nothing Then
            Return ""
        Else
            ' Convert.ToString turns a missing value (Nothing) into an empty string.
            targetFilePath = Convert.ToString(pathReg.GetValue(KEY_NAME))
            pathReg.Close()
            Return targetFilePath
        End If
    End Function


    Public Property CardID() As String
        Get
            ' A Nothing assigned through the setter reads back as an empty string.
            If m_CardID Is Nothing Then
                Return ""
            Else
                Return m_CardID
            End If
        End Get
        Set(ByVal value As String)
            m_CardID = value
        End Set
    End Property


    Public ReadOnly Property ResultMessage() As String
        Get
            Return m_ResultMessage
        End Get
    End Property

    Public ReadOnly Property ResultCode() As Integer
        Get
            Return m_ReadResult
        End Get
    End Property

    ''' <summary>
    ''' デスクトップ型プラグイン実行用メソッド
    ''' </summary>
    ''' <param name="parent">親ウインドウ</param>
    ''' <returns>Boolean(True:正常実行/False:実行エラー)</returns>
    ''' <remarks></remarks>
    Public Function ShowDialog(ByVal parent As Form) As Boolean

        ' Returns before anything is loaded when the plugin file is not on disk.
        If IsInstalled() = False Then
            Return False
        End If


        Dim appPath As String = getAppPath()
        Dim asm As System.Reflection.Assembly = Nothing
        Dim parameters As Collections.Hashtable = Nothing
        Dim instance As Form = Nothing
        Dim dResult As DialogResult

        Try
            ' Any exception from loading, type lookup, instantiation, the dialog or the result
            ' casts is caught below and becomes False.
            asm = System.Reflection.Assembly.LoadFrom(appPath)
            parameters = New Collections.Hashtable()
            Dim instanceType As Type = asm.GetType(CARD_ASSEMBLY) 'IF ASSEMBLY

            ' The table must be filled before it is put into Tag, which is the only channel
            ' between this class and the plugin form.
            setCardParameter(parameters) 'パラメータ設定
            instance = CType(asm.CreateInstance(instanceType.FullName), Form)
            instance.Tag = parameters
            ' Blocks until the plugin closes its form; the DialogResult is not consulted, and
            ' success is judged only by StatusCode.
            dResult = instance.ShowDialog(parent) '実行
            ' The table is re-read from Tag, so it also works if the plugin replaced it with a new
            ' one.
            parameters = CType(instance.Tag, Collections.Hashtable)
            m_ReadResult = DirectCast(parameters("StatusCode"), Integer)
            m_ResultMessage = DirectCast(parameters("StatusString"), String)
            Select Case m_ReadResult
                Case 0 '読込成功
                    ' On status 0 the raw ID bytes are converted to hex; for example, bytes 0x01
                    ' and 0xAB become "01AB".
                    Dim readCardId As Byte() = CType(parameters(LOADABLE_PRMLIST_CARDID), Byte())

                    m_CardID = byte2hex(readCardId) 'IDm取得結果
                    ' Replaces the requested card type with the type the plugin reports detecting.
                    m_CardType = DirectCast(parameters(LOADABLE_PRMLIST_DETECTCARDTYPE), String)
                Case Else
                    ' A nonzero status returns False, but the code and message stay readable
                    ' through ResultCode and ResultMessage.
                    Return False
            End Select

        Catch e As Exception
            'ログ
            Return False
        Finally
            asm = Nothing
            ' Runs on every exit path, including the Return False inside Try, so the plugin form
            ' is always released once created.
            If instance IsNot Nothing Then instance.Dispose()
        End Try

        Return True
    End Function

    Public Property CardType() As String
        Get
            Return m_CardType
        End Get
        Set(value As String)
            m_CardType = value
        End Set
    End Property

    ''' <summary>
    ''' WithTypeA(タイプA有/無フラグ)
    ''' </summary>
    ''' <returns>True:タイプAをサポートする/False：タイプAをサポートしない </returns>
    ''' <remarks></remarks>
    Public Property WithTypeA() As Boolean

        Get
            Return m_WithTypeA
        End Get
        Set(ByVal value As Boolean)
            m_WithTypeA = value
        End Set
    End Property
    ''' <summary>
    ''' WithNFC 
    ''' </summary>
    ''' <returns>True:NFCをサポートする/False：NFCをサポートしない </returns>
    ''' <remarks></remarks>
    Public Property WithNFC() As Boolean

        Get
            Return m_WithNFC
        End Get
        Set(ByVal value As Boolean)
            m_WithNFC = value
        End Set
    End Property


    ''' <summary>
    ''' カードを読込する為のプラグインがインストールされているか…EXEファイルの存在を判定
    ''' </summary>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Function IsInstalled() As Boolean
        ' Checks only that the file exists at the computed path; it does not load or inspect it.
        Dim appPath As String = getAppPath()
        Dim fileSt As New IO.FileInfo(appPath)
        Return fileSt.Exists
    End Function

    Private Function getAppPath() As String
        Return Path.Combine(m_BasePath, EXEFILENAME)
    End Function

    Private Function getCardMaxLength(ByVal filePath As String) As String
        ' Reads the manifest only while the value is Nothing or empty; GetAttribute returns
        ' Nothing for a missing attribute, so the file is read again on the next call.
        If m_MaxLength Is Nothing OrElse "".Equals(m_MaxLength) Then
            '設定値が無い場合 
            readManifestFile(filePath)
        End If

        Return m_MaxLength
    End Function


    ''' <summary>
    ''' Manifestファイル解析 
    ''' </summary>
    ''' <param name="filePath"></param>
    ''' <remarks></remarks>
    Private Sub readManifestFile(ByVal filePath As String)
        Try

            ' Visits every element; when several plugin or card elements appear, the last one's
            ' attribute wins.
            Using reader = New XmlTextReader(filePath)
                ' With no resolver, external DTDs and entities referenced by the manifest are not
                ' fetched.
                reader.XmlResolver = Nothing
                'defines the XmlNodeType as Element

                While reader.Read()
                    Select Case reader.NodeType
                        Case XmlNodeType.Element
                            If reader.Name = "plugin" Then
                                m_ReadDialogName = reader.GetAttribute("class")
                            End If
                            If reader.Name = "card" Then
                                m_MaxLength = reader.GetAttribute(LOADABLE_PRMLIST_MAXLENGTH)
                            End If
                    End Select
                End While
            End Using

        Catch generatedExceptionName As FileNotFoundException
        Catch generatedExceptionName As FileLoadException
        Catch generatedExceptionName As Exception
        End Try
    End Sub

    Private Function byte2hex(ByVal byteData() As Byte) As String
        ' Nothing or an empty array gives an empty string.
        If byteData Is Nothing OrElse byteData.Length = 0 Then
            Return ""
        End If
        Dim retStr As String = ""
        For c As Integer = 0 To byteData.Length - 1
            ' "X2" gives two uppercase hex digits per byte, so the result is twice the array
            ' length; 0x0A becomes "0A".
            retStr += byteData(c).ToString("X2")
        Next
        Return retStr
    End Function


    Private Sub setCardParameter(parameterHash As Collections.Hashtable)
        ' Fixed values are a maximum length of 256, no padding, a 5-second timeout and padding
        ' byte 0xFF. Card type and the two flags come from the current properties, so set them
        ' before ShowDialog.
        parameterHash.Add(LOADABLE_PRMLIST_MAXLENGTH, 256) 'カード固有最大長
        parameterHash.Add(LOADABLE_PRMLIST_PADDING, False) 'Padding有りフラグ
        parameterHash.Add(LOADABLE_PRMLIST_CARFTYPE, CardType) 'カード種別 
        parameterHash.Add(LOADABLE_PRMLIST_TIMEOUT, 5) 'タイムアウト秒
        parameterHash.Add(LOADABLE_PRMLIST_PADDINGDATA, Convert.ToByte(&HFF)) 'Padding文字
        parameterHash.Add(LOADABLE_PRMLIST_WITHTYPEA, WithTypeA) ' タイプA有りフラグ
        parameterHash.Add(LOADABLE_PRMLIST_WITHNFC, WithNFC) ' WithNFC
    End Sub


    ''' <summary>
    ''' DeviceAccess コマンドパラメータに格納する情報を取得する
    ''' </summary>
    ''' <param name="originalData">カードから取得したID</param>
    ''' <returns>文字列</returns>
    ''' <remarks></remarks>
    Public Shared Function GetCampusCardDataDAFormat(originalData As String) As String
        ' Takes the first 28 characters and appends "FFFF" (two 0xFF bytes) to reach 32, then
        ' appends the whole original. A 32-character ID therefore becomes 64 characters. Input
        ' shorter than 28 characters throws ArgumentOutOfRangeException.
        Dim deviceAccessData As String = originalData.Substring(0, 28)

        deviceAccessData += CByte(255).ToString("X2") + CByte(255).ToString("X2")
        'Padding
        Dim retData As String = deviceAccessData + originalData

        Return retData
    End Function

    ''' <summary>
    ''' Shared across instances, so the first getResource call creates the resource manager for all
    ''' of them.
    ''' </summary>
    Private Shared rm As System.Resources.ResourceManager


    Private Function getResource(resourceID As String) As String
        Try
            If rm Is Nothing Then
                ' Resource set name looked up in this class's own assembly.
                rm = New System.Resources.ResourceManager("DRADEVIO.bt.Library.UserAuth.AuthInfoRegist", [GetType]().Assembly)
            End If
            ' In VB, comparing a String with = Nothing is also true for "", so a missing or empty
            ' resource returns the ID itself, as any lookup exception does.
            If rm.GetString(resourceID) = Nothing Then
                Return resourceID
            Else
                Return rm.GetString(resourceID)
            End If

        Catch ex As Exception
            Return resourceID
        Finally
        End Try

    End Function


End Class
