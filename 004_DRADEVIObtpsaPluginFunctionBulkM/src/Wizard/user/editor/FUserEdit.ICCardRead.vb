' Handles the IC card read button on the user edit dialog. It reloads the app option settings and
' selects the reader plugin. It then turns the card type text in m_SelectedICCardType into a
' filter list and an optional settings path, and asks the selected plugin to read a card. On
' success, every user in m_EditUserList is passed the plugin's ReadCardID through SetICcardData,
' together with the user at the same position in m_OriginalUserList; on failure, the plugin's
' ReadResult chooses one of two warning messages or none. Whatever the outcome, the card setting
' list and the button states are refreshed last, using form state shared with the rest of
' FUserEdit.
Imports DRADEVIO.bt.Library.UserAuth
Imports DRADEVIO.bt.Library.UserAuth.CardPluginLibrary
Imports DRADEVIO.bt.Library.UserAuth.CardPluginLibrary.AuthDeviceControl
Imports DRADEVIO.bt.Library.UserAuth.CardPluginLibrary.AuthDeviceControl.CCardTypeInfo

Namespace Wizard.user.editor

#Region "FUserEdit"

    ''' <summary>
    ''' ユーザー管理ダイアログクラス
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class FUserEdit
        Inherits System.Windows.Forms.Form

#Region "member variables"
#End Region

#Region "Methods"
#Region "Event Handler"
        ''' <summary>
        ''' ICカード読取ボタンイベントハンドラ
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>

        Private Sub btnRead_ICCard_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead_ICCard_Acs.Click

            ' Holds the card types the plugin may accept. Every named branch of the Select below
            ' adds exactly one entry, and Case Else adds one or none, so the list reaches
            ' GetCardID with a single item or empty.
            Dim filterCardTypes As New List(Of ECardType)
            ' Stays empty unless the read succeeds; each pass of the user loop then overwrites it
            ' with the plugin's ReadCardID before handing it to SetICcardData.
            Dim cardID As String = String.Empty
            ' Position index shared by the two user lists. It rises by one per edited user, so the
            ' Nth entry of m_EditUserList is always paired with the Nth entry of
            ' m_OriginalUserList.
            Dim count As Integer = 0

            '読込先ファイルパスを格納
            Dim configFile As String = ""

            ' Get app option setting
            m_AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption.CreateInstance(Me.GetAppOptionPath())

            '選択したプラグインを使用する
            m_AuthDeviceController.SelectedPluginID = m_AppOption.PluginName

            ' Order matters here: the app option is reloaded from GetAppOptionPath on every click
            ' and its PluginName is selected before this Select, so the ExtraCardType_117 branch
            ' can override that choice afterward; swapping the steps would lose the override. Each
            ' new click resets the plugin to PluginName before reaching this point. configFile
            ' keeps its empty default in every branch that does not set it, which is most of them.
            Select Case m_SelectedICCardType
                ' Matching is on the exact text in m_SelectedICCardType. Plain branches such as
                ' this one only add the matching ECardType, leaving configFile empty and the
                ' plugin choice as PluginName.
                Case "Felica"
                    filterCardTypes.Add(ECardType.Felica)
                    Exit Select

                Case "Mifare"
                    filterCardTypes.Add(ECardType.Mifare)
                    Exit Select

                Case "Hid"
                    filterCardTypes.Add(ECardType.Hid)
                    Exit Select

                Case "Ssfc"
                    filterCardTypes.Add(ECardType.Ssfc)
                    Exit Select

                ' FcfGeneral and FcfCampus are mapped separately, each to its own enum member,
                ' with no settings path.
                Case "FcfGeneral"
                    filterCardTypes.Add(ECardType.FcfGeneral)
                    Exit Select

                Case "FcfCampus"
                    filterCardTypes.Add(ECardType.FcfCampus)
                    Exit Select

                ' Only this branch passes m_ConfigFile_iClass, so HidIClass reads are the only
                ' ones handed that path.
                Case "HidIClass"
                    filterCardTypes.Add(ECardType.HidIClass)
                    configFile = m_ConfigFile_iClass
                    Exit Select

                ' FelicaPrivate is the only type that takes m_ConfigFile as its settings path,
                ' unlike the m_ConfigData path used by MifarePid and ExtraCardType_120 to 122.
                Case "FelicaPrivate"
                    filterCardTypes.Add(ECardType.FelicaPrivate)
                    configFile = m_ConfigFile
                    Exit Select

                '[SFCの場合]　LegicPID作成用にカードのUIDをPIDに設定する：2014.08.05
                Case "LegicPid"
                    filterCardTypes.Add(ECardType.LegicPid)
                    Exit Select

                '[SFCの場合]　LegicPIDの値を取得する：2014.08.05
                Case "MifarePid"
                    ' Example: with m_SelectedICCardType set to "MifarePid", GetCardID receives a
                    ' list holding only MifarePid, the path in m_ConfigData, and the plugin named
                    ' by m_AppOption.PluginName.
                    filterCardTypes.Add(ECardType.MifarePid)
                    configFile = m_ConfigData
                    Exit Select

                '[SFCの場合]　選択したカード設定ファイルに則したタイプでカードを認識する：2014.08.05
                Case "Multiple"
                    ' Multiple goes to the plugin as a single filter entry like any other type;
                    ' nothing here expands it into several card types.
                    filterCardTypes.Add(ECardType.Multiple)
                    Exit Select

                ' Android is treated as a plain type: one enum entry, no settings path, no plugin
                ' change.
                Case "Android"
                    filterCardTypes.Add(ECardType.Android)
                    Exit Select

                ' The branches from ExtraCardType_100 to ExtraCardType_255 map each name one to
                ' one onto the enum member of the same name. Only ExtraCardType_117 and
                ' ExtraCardType_120 to 122 do anything more.
                Case "ExtraCardType_100"
                    filterCardTypes.Add(ECardType.ExtraCardType_100)
                    Exit Select
                Case "ExtraCardType_101"
                    filterCardTypes.Add(ECardType.ExtraCardType_101)
                    Exit Select
                Case "ExtraCardType_102"
                    filterCardTypes.Add(ECardType.ExtraCardType_102)
                    Exit Select
                Case "ExtraCardType_103"
                    filterCardTypes.Add(ECardType.ExtraCardType_103)
                    Exit Select
                Case "ExtraCardType_104"
                    filterCardTypes.Add(ECardType.ExtraCardType_104)
                    Exit Select
                Case "ExtraCardType_105"
                    filterCardTypes.Add(ECardType.ExtraCardType_105)
                    Exit Select
                Case "ExtraCardType_106"
                    filterCardTypes.Add(ECardType.ExtraCardType_106)
                    Exit Select
                Case "ExtraCardType_107"
                    filterCardTypes.Add(ECardType.ExtraCardType_107)
                    Exit Select
                Case "ExtraCardType_108"
                    filterCardTypes.Add(ECardType.ExtraCardType_108)
                    Exit Select
                Case "ExtraCardType_109"
                    filterCardTypes.Add(ECardType.ExtraCardType_109)
                    Exit Select
                Case "ExtraCardType_110"
                    filterCardTypes.Add(ECardType.ExtraCardType_110)
                    Exit Select
                Case "ExtraCardType_111"
                    filterCardTypes.Add(ECardType.ExtraCardType_111)
                    Exit Select
                Case "ExtraCardType_112"
                    filterCardTypes.Add(ECardType.ExtraCardType_112)
                    Exit Select
                Case "ExtraCardType_113"
                    filterCardTypes.Add(ECardType.ExtraCardType_113)
                    Exit Select
                Case "ExtraCardType_114"
                    filterCardTypes.Add(ECardType.ExtraCardType_114)
                    Exit Select
                Case "ExtraCardType_115"
                    filterCardTypes.Add(ECardType.ExtraCardType_115)
                    Exit Select
                Case "ExtraCardType_116"
                    filterCardTypes.Add(ECardType.ExtraCardType_116)
                    Exit Select
                Case "ExtraCardType_117"
                    ' Example: for "ExtraCardType_117", the filter holds ExtraCardType_117,
                    ' configFile stays empty, and the plugin ID becomes "KeyBoardEmulation"
                    ' instead of m_AppOption.PluginName. That selection stays on
                    ' m_AuthDeviceController after this click, including for the later
                    ' GetSelectedPlugin calls, until the next click resets it.
                    filterCardTypes.Add(ECardType.ExtraCardType_117)
                    'キーボードエミュレーションカード読み込みなので、キーボードエミュレーション読み込みモジュールを選択する
                    m_AuthDeviceController.SelectedPluginID = "KeyBoardEmulation"
                    Exit Select
                Case "ExtraCardType_118"
                    filterCardTypes.Add(ECardType.ExtraCardType_118)
                    Exit Select
                Case "ExtraCardType_119"
                    filterCardTypes.Add(ECardType.ExtraCardType_119)
                    Exit Select
                Case "ExtraCardType_120"
                    filterCardTypes.Add(ECardType.ExtraCardType_120)
                    ' ExtraCardType_120, 121 and 122 share m_ConfigData with MifarePid, so
                    ' whatever that field holds applies to all four types alike.
                    configFile = m_ConfigData
                    Exit Select
                Case "ExtraCardType_121"
                    filterCardTypes.Add(ECardType.ExtraCardType_121)
                    configFile = m_ConfigData
                    Exit Select
                Case "ExtraCardType_122"
                    filterCardTypes.Add(ECardType.ExtraCardType_122)
                    configFile = m_ConfigData
                    Exit Select
                ' From here through ExtraCardType_255, every branch is a plain one-to-one mapping
                ' with no settings path and no plugin change.
                Case "ExtraCardType_123"
                    filterCardTypes.Add(ECardType.ExtraCardType_123)
                    Exit Select
                Case "ExtraCardType_124"
                    filterCardTypes.Add(ECardType.ExtraCardType_124)
                    Exit Select
                Case "ExtraCardType_125"
                    filterCardTypes.Add(ECardType.ExtraCardType_125)
                    Exit Select
                Case "ExtraCardType_126"
                    filterCardTypes.Add(ECardType.ExtraCardType_126)
                    Exit Select
                Case "ExtraCardType_127"
                    filterCardTypes.Add(ECardType.ExtraCardType_127)
                    Exit Select
                Case "ExtraCardType_128"
                    filterCardTypes.Add(ECardType.ExtraCardType_128)
                    Exit Select
                Case "ExtraCardType_129"
                    filterCardTypes.Add(ECardType.ExtraCardType_129)
                    Exit Select
                Case "ExtraCardType_130"
                    filterCardTypes.Add(ECardType.ExtraCardType_130)
                    Exit Select
                Case "ExtraCardType_131"
                    filterCardTypes.Add(ECardType.ExtraCardType_131)
                    Exit Select
                Case "ExtraCardType_132"
                    filterCardTypes.Add(ECardType.ExtraCardType_132)
                    Exit Select
                Case "ExtraCardType_133"
                    filterCardTypes.Add(ECardType.ExtraCardType_133)
                    Exit Select
                Case "ExtraCardType_134"
                    filterCardTypes.Add(ECardType.ExtraCardType_134)
                    Exit Select
                Case "ExtraCardType_135"
                    filterCardTypes.Add(ECardType.ExtraCardType_135)
                    Exit Select
                Case "ExtraCardType_136"
                    filterCardTypes.Add(ECardType.ExtraCardType_136)
                    Exit Select
                Case "ExtraCardType_137"
                    filterCardTypes.Add(ECardType.ExtraCardType_137)
                    Exit Select
                Case "ExtraCardType_138"
                    filterCardTypes.Add(ECardType.ExtraCardType_138)
                    Exit Select
                Case "ExtraCardType_139"
                    filterCardTypes.Add(ECardType.ExtraCardType_139)
                    Exit Select
                Case "ExtraCardType_140"
                    filterCardTypes.Add(ECardType.ExtraCardType_140)
                    Exit Select
                Case "ExtraCardType_141"
                    filterCardTypes.Add(ECardType.ExtraCardType_141)
                    Exit Select
                Case "ExtraCardType_142"
                    filterCardTypes.Add(ECardType.ExtraCardType_142)
                    Exit Select
                Case "ExtraCardType_143"
                    filterCardTypes.Add(ECardType.ExtraCardType_143)
                    Exit Select
                Case "ExtraCardType_144"
                    filterCardTypes.Add(ECardType.ExtraCardType_144)
                    Exit Select
                Case "ExtraCardType_145"
                    filterCardTypes.Add(ECardType.ExtraCardType_145)
                    Exit Select
                Case "ExtraCardType_146"
                    filterCardTypes.Add(ECardType.ExtraCardType_146)
                    Exit Select
                Case "ExtraCardType_147"
                    filterCardTypes.Add(ECardType.ExtraCardType_147)
                    Exit Select
                Case "ExtraCardType_148"
                    filterCardTypes.Add(ECardType.ExtraCardType_148)
                    Exit Select
                Case "ExtraCardType_149"
                    filterCardTypes.Add(ECardType.ExtraCardType_149)
                    Exit Select
                Case "ExtraCardType_150"
                    filterCardTypes.Add(ECardType.ExtraCardType_150)
                    Exit Select
                Case "ExtraCardType_151"
                    filterCardTypes.Add(ECardType.ExtraCardType_151)
                    Exit Select
                Case "ExtraCardType_152"
                    filterCardTypes.Add(ECardType.ExtraCardType_152)
                    Exit Select
                Case "ExtraCardType_153"
                    filterCardTypes.Add(ECardType.ExtraCardType_153)
                    Exit Select
                Case "ExtraCardType_154"
                    filterCardTypes.Add(ECardType.ExtraCardType_154)
                    Exit Select
                Case "ExtraCardType_155"
                    filterCardTypes.Add(ECardType.ExtraCardType_155)
                    Exit Select
                Case "ExtraCardType_156"
                    filterCardTypes.Add(ECardType.ExtraCardType_156)
                    Exit Select
                Case "ExtraCardType_157"
                    filterCardTypes.Add(ECardType.ExtraCardType_157)
                    Exit Select
                Case "ExtraCardType_158"
                    filterCardTypes.Add(ECardType.ExtraCardType_158)
                    Exit Select
                Case "ExtraCardType_159"
                    filterCardTypes.Add(ECardType.ExtraCardType_159)
                    Exit Select
                Case "ExtraCardType_160"
                    filterCardTypes.Add(ECardType.ExtraCardType_160)
                    Exit Select
                Case "ExtraCardType_161"
                    filterCardTypes.Add(ECardType.ExtraCardType_161)
                    Exit Select
                Case "ExtraCardType_162"
                    filterCardTypes.Add(ECardType.ExtraCardType_162)
                    Exit Select
                Case "ExtraCardType_163"
                    filterCardTypes.Add(ECardType.ExtraCardType_163)
                    Exit Select
                Case "ExtraCardType_164"
                    filterCardTypes.Add(ECardType.ExtraCardType_164)
                    Exit Select
                Case "ExtraCardType_165"
                    filterCardTypes.Add(ECardType.ExtraCardType_165)
                    Exit Select
                Case "ExtraCardType_166"
                    filterCardTypes.Add(ECardType.ExtraCardType_166)
                    Exit Select
                Case "ExtraCardType_167"
                    filterCardTypes.Add(ECardType.ExtraCardType_167)
                    Exit Select
                Case "ExtraCardType_168"
                    filterCardTypes.Add(ECardType.ExtraCardType_168)
                    Exit Select
                Case "ExtraCardType_169"
                    filterCardTypes.Add(ECardType.ExtraCardType_169)
                    Exit Select
                Case "ExtraCardType_170"
                    filterCardTypes.Add(ECardType.ExtraCardType_170)
                    Exit Select
                Case "ExtraCardType_171"
                    filterCardTypes.Add(ECardType.ExtraCardType_171)
                    Exit Select
                Case "ExtraCardType_172"
                    filterCardTypes.Add(ECardType.ExtraCardType_172)
                    Exit Select
                Case "ExtraCardType_173"
                    filterCardTypes.Add(ECardType.ExtraCardType_173)
                    Exit Select
                Case "ExtraCardType_174"
                    filterCardTypes.Add(ECardType.ExtraCardType_174)
                    Exit Select
                Case "ExtraCardType_175"
                    filterCardTypes.Add(ECardType.ExtraCardType_175)
                    Exit Select
                Case "ExtraCardType_176"
                    filterCardTypes.Add(ECardType.ExtraCardType_176)
                    Exit Select
                Case "ExtraCardType_177"
                    filterCardTypes.Add(ECardType.ExtraCardType_177)
                    Exit Select
                Case "ExtraCardType_178"
                    filterCardTypes.Add(ECardType.ExtraCardType_178)
                    Exit Select
                Case "ExtraCardType_179"
                    filterCardTypes.Add(ECardType.ExtraCardType_179)
                    Exit Select
                Case "ExtraCardType_180"
                    filterCardTypes.Add(ECardType.ExtraCardType_180)
                    Exit Select
                Case "ExtraCardType_181"
                    filterCardTypes.Add(ECardType.ExtraCardType_181)
                    Exit Select
                Case "ExtraCardType_182"
                    filterCardTypes.Add(ECardType.ExtraCardType_182)
                    Exit Select
                Case "ExtraCardType_183"
                    filterCardTypes.Add(ECardType.ExtraCardType_183)
                    Exit Select
                Case "ExtraCardType_184"
                    filterCardTypes.Add(ECardType.ExtraCardType_184)
                    Exit Select
                Case "ExtraCardType_185"
                    filterCardTypes.Add(ECardType.ExtraCardType_185)
                    Exit Select
                Case "ExtraCardType_186"
                    filterCardTypes.Add(ECardType.ExtraCardType_186)
                    Exit Select
                Case "ExtraCardType_187"
                    filterCardTypes.Add(ECardType.ExtraCardType_187)
                    Exit Select
                Case "ExtraCardType_188"
                    filterCardTypes.Add(ECardType.ExtraCardType_188)
                    Exit Select
                Case "ExtraCardType_189"
                    filterCardTypes.Add(ECardType.ExtraCardType_189)
                    Exit Select
                Case "ExtraCardType_190"
                    filterCardTypes.Add(ECardType.ExtraCardType_190)
                    Exit Select
                Case "ExtraCardType_191"
                    filterCardTypes.Add(ECardType.ExtraCardType_191)
                    Exit Select
                Case "ExtraCardType_192"
                    filterCardTypes.Add(ECardType.ExtraCardType_192)
                    Exit Select
                Case "ExtraCardType_193"
                    filterCardTypes.Add(ECardType.ExtraCardType_193)
                    Exit Select
                Case "ExtraCardType_194"
                    filterCardTypes.Add(ECardType.ExtraCardType_194)
                    Exit Select
                Case "ExtraCardType_195"
                    filterCardTypes.Add(ECardType.ExtraCardType_195)
                    Exit Select
                Case "ExtraCardType_196"
                    filterCardTypes.Add(ECardType.ExtraCardType_196)
                    Exit Select
                Case "ExtraCardType_197"
                    filterCardTypes.Add(ECardType.ExtraCardType_197)
                    Exit Select
                Case "ExtraCardType_198"
                    filterCardTypes.Add(ECardType.ExtraCardType_198)
                    Exit Select
                Case "ExtraCardType_199"
                    filterCardTypes.Add(ECardType.ExtraCardType_199)
                    Exit Select
                Case "ExtraCardType_200"
                    filterCardTypes.Add(ECardType.ExtraCardType_200)
                    Exit Select
                Case "ExtraCardType_201"
                    filterCardTypes.Add(ECardType.ExtraCardType_201)
                    Exit Select
                Case "ExtraCardType_202"
                    filterCardTypes.Add(ECardType.ExtraCardType_202)
                    Exit Select
                Case "ExtraCardType_203"
                    filterCardTypes.Add(ECardType.ExtraCardType_203)
                    Exit Select
                Case "ExtraCardType_204"
                    filterCardTypes.Add(ECardType.ExtraCardType_204)
                    Exit Select
                Case "ExtraCardType_205"
                    filterCardTypes.Add(ECardType.ExtraCardType_205)
                    Exit Select
                Case "ExtraCardType_206"
                    filterCardTypes.Add(ECardType.ExtraCardType_206)
                    Exit Select
                Case "ExtraCardType_207"
                    filterCardTypes.Add(ECardType.ExtraCardType_207)
                    Exit Select
                Case "ExtraCardType_208"
                    filterCardTypes.Add(ECardType.ExtraCardType_208)
                    Exit Select
                Case "ExtraCardType_209"
                    filterCardTypes.Add(ECardType.ExtraCardType_209)
                    Exit Select
                Case "ExtraCardType_210"
                    filterCardTypes.Add(ECardType.ExtraCardType_210)
                    Exit Select
                Case "ExtraCardType_211"
                    filterCardTypes.Add(ECardType.ExtraCardType_211)
                    Exit Select
                Case "ExtraCardType_212"
                    filterCardTypes.Add(ECardType.ExtraCardType_212)
                    Exit Select
                Case "ExtraCardType_213"
                    filterCardTypes.Add(ECardType.ExtraCardType_213)
                    Exit Select
                Case "ExtraCardType_214"
                    filterCardTypes.Add(ECardType.ExtraCardType_214)
                    Exit Select
                Case "ExtraCardType_215"
                    filterCardTypes.Add(ECardType.ExtraCardType_215)
                    Exit Select
                Case "ExtraCardType_216"
                    filterCardTypes.Add(ECardType.ExtraCardType_216)
                    Exit Select
                Case "ExtraCardType_217"
                    filterCardTypes.Add(ECardType.ExtraCardType_217)
                    Exit Select
                Case "ExtraCardType_218"
                    filterCardTypes.Add(ECardType.ExtraCardType_218)
                    Exit Select
                Case "ExtraCardType_219"
                    filterCardTypes.Add(ECardType.ExtraCardType_219)
                    Exit Select
                Case "ExtraCardType_220"
                    filterCardTypes.Add(ECardType.ExtraCardType_220)
                    Exit Select
                Case "ExtraCardType_221"
                    filterCardTypes.Add(ECardType.ExtraCardType_221)
                    Exit Select
                Case "ExtraCardType_222"
                    filterCardTypes.Add(ECardType.ExtraCardType_222)
                    Exit Select
                Case "ExtraCardType_223"
                    filterCardTypes.Add(ECardType.ExtraCardType_223)
                    Exit Select
                Case "ExtraCardType_224"
                    filterCardTypes.Add(ECardType.ExtraCardType_224)
                    Exit Select
                Case "ExtraCardType_225"
                    filterCardTypes.Add(ECardType.ExtraCardType_225)
                    Exit Select
                Case "ExtraCardType_226"
                    filterCardTypes.Add(ECardType.ExtraCardType_226)
                    Exit Select
                Case "ExtraCardType_227"
                    filterCardTypes.Add(ECardType.ExtraCardType_227)
                    Exit Select
                Case "ExtraCardType_228"
                    filterCardTypes.Add(ECardType.ExtraCardType_228)
                    Exit Select
                Case "ExtraCardType_229"
                    filterCardTypes.Add(ECardType.ExtraCardType_229)
                    Exit Select
                Case "ExtraCardType_230"
                    filterCardTypes.Add(ECardType.ExtraCardType_230)
                    Exit Select
                Case "ExtraCardType_231"
                    filterCardTypes.Add(ECardType.ExtraCardType_231)
                    Exit Select
                Case "ExtraCardType_232"
                    filterCardTypes.Add(ECardType.ExtraCardType_232)
                    Exit Select
                Case "ExtraCardType_233"
                    filterCardTypes.Add(ECardType.ExtraCardType_233)
                    Exit Select
                Case "ExtraCardType_234"
                    filterCardTypes.Add(ECardType.ExtraCardType_234)
                    Exit Select
                Case "ExtraCardType_235"
                    filterCardTypes.Add(ECardType.ExtraCardType_235)
                    Exit Select
                Case "ExtraCardType_236"
                    filterCardTypes.Add(ECardType.ExtraCardType_236)
                    Exit Select
                Case "ExtraCardType_237"
                    filterCardTypes.Add(ECardType.ExtraCardType_237)
                    Exit Select
                Case "ExtraCardType_238"
                    filterCardTypes.Add(ECardType.ExtraCardType_238)
                    Exit Select
                Case "ExtraCardType_239"
                    filterCardTypes.Add(ECardType.ExtraCardType_239)
                    Exit Select
                Case "ExtraCardType_240"
                    filterCardTypes.Add(ECardType.ExtraCardType_240)
                    Exit Select
                Case "ExtraCardType_241"
                    filterCardTypes.Add(ECardType.ExtraCardType_241)
                    Exit Select
                Case "ExtraCardType_242"
                    filterCardTypes.Add(ECardType.ExtraCardType_242)
                    Exit Select
                Case "ExtraCardType_243"
                    filterCardTypes.Add(ECardType.ExtraCardType_243)
                    Exit Select
                Case "ExtraCardType_244"
                    filterCardTypes.Add(ECardType.ExtraCardType_244)
                    Exit Select
                Case "ExtraCardType_245"
                    filterCardTypes.Add(ECardType.ExtraCardType_245)
                    Exit Select
                Case "ExtraCardType_246"
                    filterCardTypes.Add(ECardType.ExtraCardType_246)
                    Exit Select
                Case "ExtraCardType_247"
                    filterCardTypes.Add(ECardType.ExtraCardType_247)
                    Exit Select
                Case "ExtraCardType_248"
                    filterCardTypes.Add(ECardType.ExtraCardType_248)
                    Exit Select
                Case "ExtraCardType_249"
                    filterCardTypes.Add(ECardType.ExtraCardType_249)
                    Exit Select
                Case "ExtraCardType_250"
                    filterCardTypes.Add(ECardType.ExtraCardType_250)
                    Exit Select
                Case "ExtraCardType_251"
                    filterCardTypes.Add(ECardType.ExtraCardType_251)
                    Exit Select
                Case "ExtraCardType_252"
                    filterCardTypes.Add(ECardType.ExtraCardType_252)
                    Exit Select
                Case "ExtraCardType_253"
                    filterCardTypes.Add(ECardType.ExtraCardType_253)
                    Exit Select
                Case "ExtraCardType_254"
                    filterCardTypes.Add(ECardType.ExtraCardType_254)
                    Exit Select
                ' ExtraCardType_255 is the last extra type named explicitly; any other text falls
                ' to Case Else below.
                Case "ExtraCardType_255"
                    filterCardTypes.Add(ECardType.ExtraCardType_255)
                    Exit Select
                ' Reached for any text that no branch above names exactly, including an empty
                ' string.
                Case Else
                    ' Text that IsExtraCardType accepts but that has no branch of its own is read
                    ' as ExtraCardType_100 with an empty settings path. Text it rejects leaves
                    ' filterCardTypes empty, and the read below is still attempted with that empty
                    ' list.
                    If IsExtraCardType(Me.m_SelectedICCardType) Then
                        filterCardTypes.Add(ECardType.ExtraCardType_100)
                    End If
                    Exit Select
            End Select

            ' GetCardID receives the form itself, the filter list, configFile and the fixed value
            ' 5. Its Boolean result chooses the branch; when it is False, the plugin's ReadResult
            ' decides which message, if any, is shown. GetSelectedPlugin is called again at each
            ' use rather than kept in a local, so every step uses the plugin selected at that
            ' moment, which is "KeyBoardEmulation" in the ExtraCardType_117 case.
            If m_AuthDeviceController.GetSelectedPlugin().GetCardID(Me, filterCardTypes, configFile, 5) Then
                ' Every user under edit receives the card ID. With three users, for example, the
                ' loop calls SetICcardData three times, pairing them with m_OriginalUserList(0),
                ' (1) and (2). So m_OriginalUserList must have an entry at every index the loop
                ' reaches, in the same order as m_EditUserList.
                For Each usr As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth.CUserInfo In m_EditUserList
                    ' ReadCardID is fetched on each pass from the plugin that has just done the
                    ' read; no further GetCardID call is made inside the loop.
                    cardID = Me.m_AuthDeviceController.GetSelectedPlugin().ReadCardID
                    ' SetICcardData gets the new card ID, the edited user and its original
                    ' counterpart at the same position, so the pairing depends on both lists
                    ' keeping the same order.
                    Me.SetICcardData(cardID, usr, m_OriginalUserList(count))
                    ' Incremented after the call, so the first user is paired with index 0. Moving
                    ' it above the call would shift every pairing by one.
                    count += 1
                Next
            ElseIf Me.m_AuthDeviceController.GetSelectedPlugin().ReadResult = CAuthDevicePlugin.ReadResultEnum.ReadError Then
                ' A ReadError result shows the resource text Message_ReadError, with the
                ' application name as caption and a warning icon. No user data is changed on this
                ' path.
                MessageBox.Show(Resource.CResourceUtility.getResource("Message_ReadError"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ElseIf Me.m_AuthDeviceController.GetSelectedPlugin().ReadResult = CAuthDevicePlugin.ReadResultEnum.CreatePluginInstanceError Then
                ' CreatePluginInstanceError shows Message_SelectedPluginError instead. Any other
                ' ReadResult after a failed read passes with no message at all.
                MessageBox.Show(Resource.CResourceUtility.getResource("Message_SelectedPluginError"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            ' Runs after every outcome, success or failure, so the card setting list is rebuilt
            ' even when no user was given a new card ID.
            UpdateICCardSettingList()
            ' Comes last, so the button enabled states are recomputed after the list refresh
            ' above, on every path through the handler.
            Me.updateButtonEnable()

        End Sub


#End Region
#End Region

    End Class

#End Region

End Namespace
