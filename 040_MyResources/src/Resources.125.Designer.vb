Namespace My.Resources

    Partial Friend Module Resources

        '''<summary>
        '''  Looks up a localized string similar to 画像とテキスト.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_OutputType_ImageAndText() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_OutputType_ImageAndText", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 画像のみ.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_OutputType_ImageOnly() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_OutputType_ImageOnly", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 画像重視.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_OutputType_ImagePreference() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_OutputType_ImagePreference", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to テキストのみ.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_OutputType_TextOnly() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_OutputType_TextOnly", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to テキスト重視.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_OutputType_TextPreference() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_OutputType_TextPreference", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 左とじ.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageCopyBind_Left() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageCopyBind_Left", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 右とじ.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageCopyBind_Right() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageCopyBind_Right", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 文字サイズ 10 ポイント.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComCharacterSizePoint10() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComCharacterSizePoint10", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 文字サイズ 12 ポイント.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComCharacterSizePoint12() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComCharacterSizePoint12", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 文字サイズ 14 ポイント.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComCharacterSizePoint14() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComCharacterSizePoint14", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 文字サイズ 8 ポイント.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComCharacterSizePoint8() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComCharacterSizePoint8", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to セリフ(Abloarl).
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComCharacterTypeSerif_Abroad() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComCharacterTypeSerif_Abroad", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to セリフ(明朝体).
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComCharacterTypeSerif_Japan() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComCharacterTypeSerif_Japan", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to サンセリフ(Abroad).
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComCharacterTypeSunserif_Abroad() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComCharacterTypeSunserif_Abroad", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to サンセリフ(ゴシック体).
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComCharacterTypeSunserif_Japan() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComCharacterTypeSunserif_Japan", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 黒.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComColorBlack() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComColorBlack", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 青.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComColorBlue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComColorBlue", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to シアン.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComColorCyan() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComColorCyan", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 緑.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComColorGreen() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComColorGreen", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to パープル.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComColorMagenta() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComColorMagenta", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 赤.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComColorRed() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComColorRed", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 黄.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComColorYellow() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComColorYellow", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 1ページめ.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComDatePage1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComDatePage1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 2ページめ.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComDatePage2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComDatePage2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 3ページめ.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComDatePage3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComDatePage3", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 4ページめ.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComDatePage4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComDatePage4", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 5ページめ.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComDatePage5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComDatePage5", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 下.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComHorizontalDirectionBottom() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComHorizontalDirectionBottom", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 左.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComHorizontalDirectionLeft() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComHorizontalDirectionLeft", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 0 度.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComHorizontalDirectionNone() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComHorizontalDirectionNone", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 右.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComHorizontalDirectionRight() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComHorizontalDirectionRight", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 下中央.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComPositionCenterBottom() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComPositionCenterBottom", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 中央.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComPositionCenterCenter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComPositionCenterCenter", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 上中央.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComPositionCenterTop() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComPositionCenterTop", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 左下.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComPositionLeftBottom() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComPositionLeftBottom", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 左中央.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComPositionLeftCenter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComPositionLeftCenter", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 左上.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComPositionLeftTop() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComPositionLeftTop", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 右下.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComPositionRightBottom() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComPositionRightBottom", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 右中央.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComPositionRightCenter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComPositionRightCenter", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 右上.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComPositionRightTop() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComPositionRightTop", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 「挿入」の用紙を指定する.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComStampCopyInsertFrontOff() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComStampCopyInsertFrontOff", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 用紙の指定なし.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComStampCopyInsertOff() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComStampCopyInsertOff", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 使用する.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComStampCopyInsertOn() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComStampCopyInsertOn", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 用紙ソースをコピー用紙のままにする.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComStampCopyInsertSkip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComStampCopyInsertSkip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 「表紙」の用紙を指定する.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComStampCoverFrontOff() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComStampCoverFrontOff", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 使用しない.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComStampCoverNone() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComStampCoverNone", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 使用する.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComStampCoverOn() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComStampCoverOn", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 左右.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComVerticalDirectionNone() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComVerticalDirectionNone", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 上下.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComVerticalDirectionTop() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampComVerticalDirectionTop", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 両面.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampStartChapter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampStartChapter", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 片面.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampStartPage() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PageStampStartPage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 原稿と同じ向き.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PaperFeedDimensionX() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PaperFeedDimensionX", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 原稿を180度回転.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PaperFeedDimensionY() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PaperFeedDimensionY", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 短辺.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PaperFeedDirectionLEF() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PaperFeedDirectionLEF", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 長辺.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PaperFeedDirectionSEF() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PaperFeedDirectionSEF", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 自動.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PaperSizeSettingAuto() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PaperSizeSettingAuto", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 定形外 (任意サイズ用).
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PaperSizeSettingCustom() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PaperSizeSettingCustom", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 定形 (プリンタドライバー設定).
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PaperSizeSettingStandard() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PaperSizeSettingStandard", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 有効.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_Part_Enabled() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_Part_Enabled", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to しない.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PasswordAgreementOff() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PasswordAgreementOff", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to する.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PasswordAgreementOn() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PasswordAgreementOn", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to PASV/EPSV.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_Pasv_Epsv() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_Pasv_Epsv", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to PDF/A-1a.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_Pdf_A_1a() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_Pdf_A_1a", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to PDF/A-1b.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_Pdf_A_1b() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_Pdf_A_1b", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to None.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_Pdf_A_Off() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_Pdf_A_Off", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 文字.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PdfMergeType_Character() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PdfMergeType_Character", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to イメージ.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PdfMergeType_Image() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PdfMergeType_Image", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to PerfectForwardSecrecyを指定する.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PerfectForwardSecrecy() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PerfectForwardSecrecy", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 機能設定を使用する.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PermanentSettingAct() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PermanentSettingAct", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 機能設定を使用しない.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PermanentSettingNotAct() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PermanentSettingNotAct", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to アクセス権限.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_Permission() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_Permission", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to ユーザー名/パスワード/SSID.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PermitChangeLevel_Type1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PermitChangeLevel_Type1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to IPアドレス.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PermitChangeLevel_Type2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PermitChangeLevel_Type2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to ボックス.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PermitChangeLevel_Type3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PermitChangeLevel_Type3", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to パスワード.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PermitChangeLevel_Type4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PermitChangeLevel_Type4", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to セキュリティ.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PermitChangeLevel_Type5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PermitChangeLevel_Type5", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to コミュニティー名.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PermitChangeLevel_Type6() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PermitChangeLevel_Type6", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Off.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_Pfs_CapsuleMode_Off() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_Pfs_CapsuleMode_Off", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Transportation.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_Pfs_CapsuleMode_TransPort() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_Pfs_CapsuleMode_TransPort", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Tunnel.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_Pfs_CapsuleMode_Tunnel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_Pfs_CapsuleMode_Tunnel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to EPRT.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_Port_Eprt() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_Port_Eprt", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 可能.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_possible() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_possible", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to しない.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PowerManageSleepNoSet() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PowerManageSleepNoSet", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to PreSharedKey.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PreSharedKey() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PreSharedKey", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to N プリンター.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PrintMode_NPrinter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PrintMode_NPrinter", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Pserver.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PrintMode_PServer() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PrintMode_PServer", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to プライベート印刷のパスワードを利用しない.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PrivPasswordDisableMessage() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PrivPasswordDisableMessage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to プライベート印刷のパスワードを利用する.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PrivPasswordEnableMessage() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PrivPasswordEnableMessage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 禁止.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_Prohibition() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_Prohibition", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 管理者用アドレス.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_Prohibition_AdminAddress() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_Prohibition_AdminAddress", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 共通&ユーザーアドレス.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_Prohibition_UserAddress() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_Prohibition_UserAddress", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to アドレス帳情報の取得.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PSDAFunction_AddressInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PSDAFunction_AddressInfo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to アドレス帳登録.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PSDAFunction_AddressSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PSDAFunction_AddressSetting", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 認証設定.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PSDAFunction_AuthSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PSDAFunction_AuthSetting", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 本体情報.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PSDAFunction_BasicInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PSDAFunction_BasicInfo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to ボックス情報登録.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PSDAFunction_BoxInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_PSDAFunction_BoxInfo", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
