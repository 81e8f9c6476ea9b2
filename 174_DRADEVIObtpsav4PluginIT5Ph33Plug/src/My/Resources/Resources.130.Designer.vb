Namespace My.Resources

    Friend Module Resources


        '''<summary>
        '''  B5 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_B5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_B5", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  B5 (JIS) に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_B5Index() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_B5Index", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  B5 (ISO) に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_B5Wide() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_B5Wide", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  B6 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_B6() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_B6", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  任意サイズ に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_Custom() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_Custom", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  B5 封筒 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_EnvB5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_EnvB5", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  C5 封筒 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_EnvC5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_EnvC5", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Com10 封筒 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_EnvCom10() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_EnvCom10", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DL 封筒 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_EnvDL() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_EnvDL", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Monarch 封筒 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_EnvMonarch() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_EnvMonarch", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ホリオ1 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_Fls1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_Fls1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ホリオ1/3 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_Fls2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_Fls2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ホリオ1/2 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_Fls3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_Fls3", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ホリオ2/3 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_Fls4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_Fls4", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ホリオ3/4 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_Fls5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_Fls5", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  4:3 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_Fls6() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_Fls6", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  11x17 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_In11x17() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_In11x17", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  11x17 (ISO) に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_In11x17Wide() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_In11x17Wide", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  12x18 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_In12x18() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_In12x18", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  2.25x3.25 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_In225x325() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_In225x325", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  3x5 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_In3x5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_In3x5", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  4x6 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_In4x6() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_In4x6", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  5_1/2x8_1/2 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_In5_1_2x8_1_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_In5_1_2x8_1_2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  5_1/2x8_1/2 (ISO) に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_In5_1_2x8_1_2Wide() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_In5_1_2x8_1_2Wide", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  7_1/4x10_1/2 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_In7_1_4x10_1_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_In7_1_4x10_1_2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  8_1/2x11 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_In8_1_2x11() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_In8_1_2x11", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  8_1/2x11 (JIS) に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_In8_1_2x11Index() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_In8_1_2x11Index", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  8_1/2x11 (ISO) に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_In8_1_2x11Wide() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_In8_1_2x11Wide", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  8_1/2x14 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_In8_1_2x14() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_In8_1_2x14", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  8_1/2x14(JIS) に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_In8_1_2x14Index() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_In8_1_2x14Index", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ポストカード (JIS) に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_JapanesePostCard() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_JapanesePostCard", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  日本ハガキ に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_JpPostCard() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_JpPostCard", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  写真(204x254mm) に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_PhotoE() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_PhotoE", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  写真(89x127mm) に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_PhotoL() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_PhotoL", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ポストカード4x6inch(100x148mm) に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_PostCard4x6() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_PostCard4x6", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  不明 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_Unknown() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SizeCode_Unknown", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  SMB v1.0 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SmbProtocol_Smb1Only() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SmbProtocol_Smb1Only", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  v2.10～／SMB v1.0 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SmbProtocol_Smb1Smb2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SmbProtocol_Smb1Smb2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  v2.10～ に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SmbProtocol_Smb2Only() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SmbProtocol_Smb2Only", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  AES128 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SmimeEncryption_AES_128() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SmimeEncryption_AES_128", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  AES192 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SmimeEncryption_AES_192() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SmimeEncryption_AES_192", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  AES256 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SmimeEncryption_AES_256() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SmimeEncryption_AES_256", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DES に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SmimeEncryption_DES() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SmimeEncryption_DES", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  3DES（EDE3） に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SmimeEncryption_Item3DES() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SmimeEncryption_Item3DES", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  RC2128 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SmimeEncryption_RC2_128() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SmimeEncryption_RC2_128", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  RC240 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SmimeEncryption_RC2_40() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SmimeEncryption_RC2_40", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  RC264 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SmimeEncryption_RC2_64() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SmimeEncryption_RC2_64", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  署名しない に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SmimeSignature_NotSign() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SmimeSignature_NotSign", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  本体設定に従う に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SmimeSignature_SelectWhenSending() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SmimeSignature_SelectWhenSending", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  署名する に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SmimeSignature_Sign() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SmimeSignature_Sign", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  MD5 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SmimeSignatureMethod_MD5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SmimeSignatureMethod_MD5", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  SHA-1 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SmimeSignatureMethod_SHA_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SmimeSignatureMethod_SHA_1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  SHA-256 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SmimeSignatureMethod_SHA_256() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SmimeSignatureMethod_SHA_256", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  MD5 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SnmpV3AuthType_Md5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SnmpV3AuthType_Md5", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  SHA-1 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SnmpV3AuthType_Sha_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SnmpV3AuthType_Sha_1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  AES-128 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SnmpV3Encryption_Aes128() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SnmpV3Encryption_Aes128", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DES に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SnmpV3Encryption_Des() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SnmpV3Encryption_Des", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  縦置き に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SpacialOrigin_LongOrigin() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SpacialOrigin_LongOrigin", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  異なる幅の混載 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SpacialOrigin_MixedDiffWidth() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SpacialOrigin_MixedDiffWidth", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  縦置き/横置き混載 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SpacialOrigin_MixedOrigin() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SpacialOrigin_MixedOrigin", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  同じ幅の混載 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SpacialOrigin_MixedSameWidth() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SpacialOrigin_MixedSameWidth", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  混載なし に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SpacialOrigin_None() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SpacialOrigin_None", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  四つ折り に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SpacialOrigin_Zfold() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SpacialOrigin_Zfold", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SsfcInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_SsfcInfo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  大 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComCharacterSizeLarge() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComCharacterSizeLarge", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  小 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComCharacterSizeSmall() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComCharacterSizeSmall", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  黒 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComColorBlack() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComColorBlack", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  青 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComColorBlue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComColorBlue", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  シアン に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComColorCyan() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComColorCyan", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  緑 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComColorGreen() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComColorGreen", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  マゼンタ に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComColorMagenta() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComColorMagenta", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  赤 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComColorRed() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComColorRed", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  黄 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComColorYellow() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComColorYellow", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  下 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComHorizontalDirectionBottom() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComHorizontalDirectionBottom", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  左 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComHorizontalDirectionLeft() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComHorizontalDirectionLeft", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ない に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComHorizontalDirectionNone() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComHorizontalDirectionNone", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  右 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComHorizontalDirectionRight() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComHorizontalDirectionRight", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  中央下 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComPositionCenterBottom() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComPositionCenterBottom", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  中央中央 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComPositionCenterCenter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComPositionCenterCenter", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  中央上 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComPositionCenterTop() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComPositionCenterTop", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  左下 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComPositionLeftBottom() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComPositionLeftBottom", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  左中央 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComPositionLeftCenter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComPositionLeftCenter", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  左上 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComPositionLeftTop() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComPositionLeftTop", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  右下 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComPositionRightBottom() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComPositionRightBottom", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  右中央 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComPositionRightCenter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComPositionRightCenter", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  右上 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComPositionRightTop() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComPositionRightTop", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  スタンプ1 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComStampTypeStamp1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComStampTypeStamp1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  スタンプ2 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComStampTypeStamp2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComStampTypeStamp2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  スタンプ3 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComStampTypeStamp3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComStampTypeStamp3", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  スタンプ4 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComStampTypeStamp4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComStampTypeStamp4", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  スタンプ5 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComStampTypeStamp5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComStampTypeStamp5", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  スタンプ6 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComStampTypeStamp6() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComStampTypeStamp6", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  スタンプ7 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComStampTypeStamp7() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComStampTypeStamp7", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  スタンプ8 に一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComStampTypeStamp8() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_StampComStampTypeStamp8", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
