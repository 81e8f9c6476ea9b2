Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    '''<summary>
    '''  Strings of this library, read from Resources.resx.
    '''</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("DRADEVIO.bt.Library.UserAuth.CardPluginLibrary.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property CardType_HidIClassE() As String
            Get
                Return ResourceManager.GetString("CardType_HidIClassE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CardType_HidIClassSeos() As String
            Get
                Return ResourceManager.GetString("CardType_HidIClassSeos", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CardType_MiFareE() As String
            Get
                Return ResourceManager.GetString("CardType_MiFareE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_CardPluginLibrary_CardReaderDialog_Failure() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_CardPluginLibrary_CardReaderDialog_Failure", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_CardPluginLibrary_CardReaderDialog_FormTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_CardPluginLibrary_CardReaderDialog_FormTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_CardPluginLibrary_CardReaderDialog_Sucess() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_CardPluginLibrary_CardReaderDialog_Sucess", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_CardPluginLibrary_CardReaderDialog_infoText() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_CardPluginLibrary_CardReaderDialog_infoText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_CardPluginLibrary_CardReaderDialog_lblStatus() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_CardPluginLibrary_CardReaderDialog_lblStatus", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_CardPluginLibrary_CardType_Android() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_CardPluginLibrary_CardType_Android", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_CardPluginLibrary_CardType_FcfCampus() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_CardPluginLibrary_CardType_FcfCampus", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_CardPluginLibrary_CardType_FcfGeneral() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_CardPluginLibrary_CardType_FcfGeneral", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_CardPluginLibrary_CardType_FeliCa() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_CardPluginLibrary_CardType_FeliCa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_CardPluginLibrary_CardType_FelicaPrivate() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_CardPluginLibrary_CardType_FelicaPrivate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_CardPluginLibrary_CardType_HID() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_CardPluginLibrary_CardType_HID", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_CardPluginLibrary_CardType_Ssfc() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_CardPluginLibrary_CardType_Ssfc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_CardPluginLibrary_CardType_TypeA() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_CardPluginLibrary_CardType_TypeA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_CardPluginLibrary_CardType_iClass() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_CardPluginLibrary_CardType_iClass", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
