Option Strict On
Option Explicit On


Namespace My.Resources
    
    Partial Friend Module Resources
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.SizeCode_JapanesePostCard に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SizeCode_JapanesePostCard() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SizeCode_JapanesePostCard", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.SizeCode_JpPostCard に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SizeCode_JpPostCard() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SizeCode_JpPostCard", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.SizeCode_PhotoE に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SizeCode_PhotoE() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SizeCode_PhotoE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.SizeCode_PhotoL に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SizeCode_PhotoL() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SizeCode_PhotoL", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.SizeCode_PostCard4x6 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SizeCode_PostCard4x6() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SizeCode_PostCard4x6", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.SizeCode_Unknown に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SizeCode_Unknown() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SizeCode_Unknown", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.SmimeEncryption_AES_128 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SmimeEncryption_AES_128() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SmimeEncryption_AES_128", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.SmimeEncryption_AES_192 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SmimeEncryption_AES_192() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SmimeEncryption_AES_192", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.SmimeEncryption_AES_256 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SmimeEncryption_AES_256() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SmimeEncryption_AES_256", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.SmimeEncryption_DES に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SmimeEncryption_DES() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SmimeEncryption_DES", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.SmimeEncryption_Item3DES に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SmimeEncryption_Item3DES() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SmimeEncryption_Item3DES", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.SmimeEncryption_RC2_128 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SmimeEncryption_RC2_128() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SmimeEncryption_RC2_128", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.SmimeEncryption_RC2_40 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SmimeEncryption_RC2_40() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SmimeEncryption_RC2_40", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.SmimeEncryption_RC2_64 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SmimeEncryption_RC2_64() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SmimeEncryption_RC2_64", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.SmimeSignature_NotSign に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SmimeSignature_NotSign() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SmimeSignature_NotSign", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.SmimeSignature_SelectWhenSending に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SmimeSignature_SelectWhenSending() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SmimeSignature_SelectWhenSending", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.SmimeSignature_Sign に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SmimeSignature_Sign() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SmimeSignature_Sign", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.SnmpV3AuthType_Md5 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SnmpV3AuthType_Md5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SnmpV3AuthType_Md5", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.SnmpV3AuthType_Sha_1 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SnmpV3AuthType_Sha_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SnmpV3AuthType_Sha_1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.SnmpV3Encryption_Aes128 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SnmpV3Encryption_Aes128() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SnmpV3Encryption_Aes128", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.SnmpV3Encryption_Des に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SnmpV3Encryption_Des() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SnmpV3Encryption_Des", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.SpacialOrigin_LongOrigin に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SpacialOrigin_LongOrigin() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SpacialOrigin_LongOrigin", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.SpacialOrigin_MixedOrigin に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SpacialOrigin_MixedOrigin() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SpacialOrigin_MixedOrigin", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.SpacialOrigin_None に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SpacialOrigin_None() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SpacialOrigin_None", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.SpacialOrigin_Zfold に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SpacialOrigin_Zfold() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_SpacialOrigin_Zfold", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.StampComCharacterSizeLarge に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComCharacterSizeLarge() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComCharacterSizeLarge", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.StampComCharacterSizeSmall に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComCharacterSizeSmall() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComCharacterSizeSmall", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.StampComColorBlack に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComColorBlack() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComColorBlack", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.StampComColorBlue に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComColorBlue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComColorBlue", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.StampComColorCyan に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComColorCyan() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComColorCyan", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.StampComColorGreen に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComColorGreen() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComColorGreen", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.StampComColorMagenta に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComColorMagenta() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComColorMagenta", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.StampComColorRed に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComColorRed() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComColorRed", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.StampComColorYellow に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComColorYellow() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComColorYellow", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.StampComHorizontalDirectionBottom に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComHorizontalDirectionBottom() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComHorizontalDirectionBottom", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.StampComHorizontalDirectionLeft に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComHorizontalDirectionLeft() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComHorizontalDirectionLeft", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.StampComHorizontalDirectionNone に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComHorizontalDirectionNone() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComHorizontalDirectionNone", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.StampComHorizontalDirectionRight に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComHorizontalDirectionRight() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComHorizontalDirectionRight", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.StampComPositionCenterBottom に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComPositionCenterBottom() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComPositionCenterBottom", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.StampComPositionCenterCenter に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComPositionCenterCenter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComPositionCenterCenter", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.StampComPositionCenterTop に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComPositionCenterTop() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComPositionCenterTop", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.StampComPositionLeftBottom に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComPositionLeftBottom() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComPositionLeftBottom", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.StampComPositionLeftCenter に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComPositionLeftCenter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComPositionLeftCenter", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.StampComPositionLeftTop に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComPositionLeftTop() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComPositionLeftTop", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.StampComPositionRightBottom に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComPositionRightBottom() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComPositionRightBottom", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.StampComPositionRightCenter に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComPositionRightCenter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComPositionRightCenter", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.StampComPositionRightTop に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComPositionRightTop() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComPositionRightTop", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.StampComStampTypeStamp1 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComStampTypeStamp1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComStampTypeStamp1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.StampComStampTypeStamp2 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComStampTypeStamp2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComStampTypeStamp2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.StampComStampTypeStamp3 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComStampTypeStamp3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComStampTypeStamp3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.StampComStampTypeStamp4 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComStampTypeStamp4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComStampTypeStamp4", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.StampComStampTypeStamp5 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComStampTypeStamp5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComStampTypeStamp5", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.StampComStampTypeStamp6 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComStampTypeStamp6() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComStampTypeStamp6", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.StampComStampTypeStamp7 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComStampTypeStamp7() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComStampTypeStamp7", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.StampComStampTypeStamp8 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComStampTypeStamp8() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComStampTypeStamp8", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.StampComVerticalDirectionNone に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComVerticalDirectionNone() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComVerticalDirectionNone", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.StampComVerticalDirectionTop に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComVerticalDirectionTop() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampComVerticalDirectionTop", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.StampOnly1stPage_False に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampOnly1stPage_False() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampOnly1stPage_False", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.StampOnly1stPage_True に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampOnly1stPage_True() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampOnly1stPage_True", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.StampTypeSelectFixedStamp に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampTypeSelectFixedStamp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampTypeSelectFixedStamp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.StampTypeSelectUserStamp に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampTypeSelectUserStamp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StampTypeSelectUserStamp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.StartRunning に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StartRunning() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_StartRunning", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.TextColumn_BoxName に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TextColumn_BoxName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TextColumn_BoxName", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.ToolTipDefault_CheckBox に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_ToolTipDefault_CheckBox() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_ToolTipDefault_CheckBox", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.ToolTipDefault_CheckBox_2 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_ToolTipDefault_CheckBox_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_ToolTipDefault_CheckBox_2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.ToolTipDefault_ComboBox に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_ToolTipDefault_ComboBox() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_ToolTipDefault_ComboBox", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.ToolTipDefault_TextBox に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_ToolTipDefault_TextBox() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_ToolTipDefault_TextBox", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.TotalLimit に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TotalLimit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TotalLimit", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.TreeItem_AddressInfo に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_AddressInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_AddressInfo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.TreeItem_AddressSetting に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_AddressSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_AddressSetting", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.TreeItem_AdminSetting に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_AdminSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_AdminSetting", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.TreeItem_AppleTalk に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_AppleTalk() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_AppleTalk", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.TreeItem_AppleTalkSetting に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_AppleTalkSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_AppleTalkSetting", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.TreeItem_AuthDeviceInfo に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_AuthDeviceInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_AuthDeviceInfo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.TreeItem_AuthModeServer に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_AuthModeServer() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_AuthModeServer", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.TreeItem_AuthSetting に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_AuthSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_AuthSetting", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.TreeItem_Bonjour に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_Bonjour() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_Bonjour", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.TreeItem_BoxInfo に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_BoxInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_BoxInfo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.TreeItem_CounterInfo に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_CounterInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_CounterInfo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.TreeItem_DeviceInfo に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_DeviceInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_DeviceInfo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.TreeItem_DeviceManageInfo に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_DeviceManageInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_DeviceManageInfo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.TreeItem_Dns に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_Dns() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_Dns", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.TreeItem_EMailPop に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_EMailPop() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_EMailPop", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.TreeItem_EmailPopSetting に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_EmailPopSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_EmailPopSetting", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.TreeItem_EMailSmtp に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_EMailSmtp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_EMailSmtp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.TreeItem_EmailSmtpSetting に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_EmailSmtpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_EmailSmtpSetting", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.TreeItem_EmailSnmpSetting に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_EmailSnmpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_EmailSnmpSetting", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.TreeItem_FaxMultiLine に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_FaxMultiLine() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_FaxMultiLine", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.TreeItem_FaxRoot に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_FaxRoot() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_FaxRoot", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.TreeItem_Ftp に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_Ftp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_Ftp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.TreeItem_FtpSetting に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_FtpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_FtpSetting", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.TreeItem_GroupSetting に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_GroupSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_GroupSetting", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.TreeItem_InOutputDevice_Setting に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_InOutputDevice_Setting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_InOutputDevice_Setting", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.TreeItem_IpFilterAdmission に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_IpFilterAdmission() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_IpFilterAdmission", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.TreeItem_IpFilteringSetting に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_IpFilteringSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_IpFilteringSetting", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.TreeItem_IpFilterPermission に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_IpFilterPermission() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_TreeItem_IpFilterPermission", resourceCulture)
            End Get
        End Property
        
    End Module
End Namespace
