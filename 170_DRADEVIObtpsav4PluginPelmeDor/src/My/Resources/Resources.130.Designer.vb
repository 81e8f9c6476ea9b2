Namespace My.Resources

    Friend Module Resources


        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_B5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_B5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_B5Index() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_B5Index", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_B5Wide() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_B5Wide", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_B6() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_B6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_Custom() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_Custom", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_EnvB5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_EnvB5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_EnvC5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_EnvC5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_EnvCom10() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_EnvCom10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_EnvDL() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_EnvDL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_EnvMonarch() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_EnvMonarch", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_Fls1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_Fls1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_Fls2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_Fls2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_Fls3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_Fls3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_Fls4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_Fls4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_Fls5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_Fls5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_Fls6() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_Fls6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_In11x17() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_In11x17", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_In11x17Wide() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_In11x17Wide", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_In12x18() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_In12x18", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_In225x325() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_In225x325", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_In3x5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_In3x5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_In4x6() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_In4x6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_In5_1_2x8_1_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_In5_1_2x8_1_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_In5_1_2x8_1_2Wide() As String
            Get
                Return ResourceManager.GetString(
                    "DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_In5_1_2x8_1_2Wide", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_In7_1_4x10_1_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_In7_1_4x10_1_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_In8_1_2x11() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_In8_1_2x11", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_In8_1_2x11Index() As String
            Get
                Return ResourceManager.GetString(
                    "DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_In8_1_2x11Index", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_In8_1_2x11Wide() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_In8_1_2x11Wide", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_In8_1_2x14() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_In8_1_2x14", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_In8_1_2x14Index() As String
            Get
                Return ResourceManager.GetString(
                    "DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_In8_1_2x14Index", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_JapanesePostCard() As String
            Get
                Return ResourceManager.GetString(
                    "DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_JapanesePostCard", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_JpPostCard() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_JpPostCard", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_PhotoE() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_PhotoE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_PhotoL() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_PhotoL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_PostCard4x6() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_PostCard4x6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_Unknown() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SizeCode_Unknown", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SmbProtocol_Smb1Only() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SmbProtocol_Smb1Only", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SmbProtocol_Smb1Smb2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SmbProtocol_Smb1Smb2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SmbProtocol_Smb2Only() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SmbProtocol_Smb2Only", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SmimeEncryption_AES_128() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SmimeEncryption_AES_128", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SmimeEncryption_AES_192() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SmimeEncryption_AES_192", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SmimeEncryption_AES_256() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SmimeEncryption_AES_256", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SmimeEncryption_DES() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SmimeEncryption_DES", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SmimeEncryption_Item3DES() As String
            Get
                Return ResourceManager.GetString(
                    "DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SmimeEncryption_Item3DES", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SmimeEncryption_RC2_128() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SmimeEncryption_RC2_128", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SmimeEncryption_RC2_40() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SmimeEncryption_RC2_40", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SmimeEncryption_RC2_64() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SmimeEncryption_RC2_64", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SmimeSignature_NotSign() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SmimeSignature_NotSign", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SmimeSignature_SelectWhenSending() As String
            Get
                Return ResourceManager.GetString(
                    "DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SmimeSignature_SelectWhenSending", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SmimeSignature_Sign() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SmimeSignature_Sign", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SmimeSignatureMethod_MD5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SmimeSignatureMethod_MD5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SmimeSignatureMethod_SHA_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SmimeSignatureMethod_SHA_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SmimeSignatureMethod_SHA_256() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SmimeSignatureMethod_SHA_256", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SnmpV3AuthType_Md5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SnmpV3AuthType_Md5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SnmpV3AuthType_Sha_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SnmpV3AuthType_Sha_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SnmpV3Encryption_Aes128() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SnmpV3Encryption_Aes128", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SnmpV3Encryption_Des() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SnmpV3Encryption_Des", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SpacialOrigin_LongOrigin() As String
            Get
                Return ResourceManager.GetString(
                    "DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SpacialOrigin_LongOrigin", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SpacialOrigin_MixedDiffWidth() As String
            Get
                Return ResourceManager.GetString(
                    "DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SpacialOrigin_MixedDiffWidth", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SpacialOrigin_MixedOrigin() As String
            Get
                Return ResourceManager.GetString(
                    "DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SpacialOrigin_MixedOrigin", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SpacialOrigin_MixedSameWidth() As String
            Get
                Return ResourceManager.GetString(
                    "DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SpacialOrigin_MixedSameWidth", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SpacialOrigin_None() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SpacialOrigin_None", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SpacialOrigin_Zfold() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SpacialOrigin_Zfold", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SsfcInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_SsfcInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComCharacterSizeLarge() As String
            Get
                Return ResourceManager.GetString(
                    "DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComCharacterSizeLarge", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComCharacterSizeSmall() As String
            Get
                Return ResourceManager.GetString(
                    "DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComCharacterSizeSmall", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComColorBlack() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComColorBlack", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComColorBlue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComColorBlue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComColorCyan() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComColorCyan", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComColorGreen() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComColorGreen", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComColorMagenta() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComColorMagenta", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComColorRed() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComColorRed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComColorYellow() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComColorYellow", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComHorizontalDirectionBottom() As String
            Get
                Return ResourceManager.GetString(
                    "DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComHorizontalDirectionBottom", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComHorizontalDirectionLeft() As String
            Get
                Return ResourceManager.GetString(
                    "DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComHorizontalDirectionLeft", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComHorizontalDirectionNone() As String
            Get
                Return ResourceManager.GetString(
                    "DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComHorizontalDirectionNone", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComHorizontalDirectionRight() As String
            Get
                Return ResourceManager.GetString(
                    "DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComHorizontalDirectionRight", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComPositionCenterBottom() As String
            Get
                Return ResourceManager.GetString(
                    "DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComPositionCenterBottom", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComPositionCenterCenter() As String
            Get
                Return ResourceManager.GetString(
                    "DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComPositionCenterCenter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComPositionCenterTop() As String
            Get
                Return ResourceManager.GetString(
                    "DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComPositionCenterTop", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComPositionLeftBottom() As String
            Get
                Return ResourceManager.GetString(
                    "DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComPositionLeftBottom", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComPositionLeftCenter() As String
            Get
                Return ResourceManager.GetString(
                    "DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComPositionLeftCenter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComPositionLeftTop() As String
            Get
                Return ResourceManager.GetString(
                    "DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComPositionLeftTop", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComPositionRightBottom() As String
            Get
                Return ResourceManager.GetString(
                    "DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComPositionRightBottom", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComPositionRightCenter() As String
            Get
                Return ResourceManager.GetString(
                    "DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComPositionRightCenter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComPositionRightTop() As String
            Get
                Return ResourceManager.GetString(
                    "DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComPositionRightTop", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComStampTypeStamp1() As String
            Get
                Return ResourceManager.GetString(
                    "DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComStampTypeStamp1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComStampTypeStamp2() As String
            Get
                Return ResourceManager.GetString(
                    "DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComStampTypeStamp2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComStampTypeStamp3() As String
            Get
                Return ResourceManager.GetString(
                    "DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComStampTypeStamp3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComStampTypeStamp4() As String
            Get
                Return ResourceManager.GetString(
                    "DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComStampTypeStamp4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComStampTypeStamp5() As String
            Get
                Return ResourceManager.GetString(
                    "DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComStampTypeStamp5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComStampTypeStamp6() As String
            Get
                Return ResourceManager.GetString(
                    "DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComStampTypeStamp6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComStampTypeStamp7() As String
            Get
                Return ResourceManager.GetString(
                    "DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComStampTypeStamp7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComStampTypeStamp8() As String
            Get
                Return ResourceManager.GetString(
                    "DRADEVIO_bt_psa_v4_Plugin_PelmeDor_StampComStampTypeStamp8", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
