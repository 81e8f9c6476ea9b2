' Bundles settings shared across screens: the owner form, message box title, help file path, the
' IsJapan flag, and the registry place and path. Every property stores and returns its value with
' no checks, so Nothing for the form or the strings passes through unchanged. Copy builds a new
' instance field by field. The strings and the enum behave as independent values, but the form is
' a reference, so the copy and the source point at the same window.
Imports DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.Constant.Fixed
Namespace Data.Info.Parameter
    ''' <summary>
    '''   共通パラメータ設定クラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CCommonSetting

        ''' <summary>
        ''' Holds a Windows Forms reference that this class never creates or disposes.
        ''' </summary>
        Private myParentForm As Form
        Private myMessageBoxTitle As String
        Private myHelpPath As String
        Private myIsJapan As Boolean
        ''' <summary>
        ''' Enum field, so until a caller sets it, it holds the zero member of ERegistryHKEYPlace.
        ''' </summary>
        Private myRegistryHKEYPlace As ERegistryHKEYPlace
        ''' <summary>
        ''' Starts as Nothing, like MessageBoxTitle and HelpPath; nothing here replaces Nothing with
        ''' an empty string.
        ''' </summary>
        Private myRegistryPath As String

        ''' <summary>
        ''' 親フォーム
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Property ParentForm() As Form
            Get
                Return myParentForm
            End Get
            Set(ByVal value As Form)
                myParentForm = value
            End Set
        End Property

        ''' <summary>
        ''' メッセージボックスタイトル
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Property MessageBoxTitle() As String
            Get
                Return myMessageBoxTitle
            End Get
            Set(ByVal value As String)
                myMessageBoxTitle = value
            End Set
        End Property

        ''' <summary>
        ''' ヘルプファイルパス
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Property HelpPath() As String
            Get
                Return myHelpPath
            End Get
            Set(ByVal value As String)
                myHelpPath = value
            End Set
        End Property

        ''' <summary>
        ''' フラグ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Property IsJapan() As Boolean
            Get
                Return myIsJapan
            End Get
            Set(ByVal value As Boolean)
                myIsJapan = value
            End Set
        End Property

        ''' <summary>
        ''' レジストリHKEY Place
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Property RegistryHKEYPlace() As ERegistryHKEYPlace
            Get
                Return myRegistryHKEYPlace
            End Get
            Set(ByVal value As ERegistryHKEYPlace)
                myRegistryHKEYPlace = value
            End Set
        End Property

        ''' <summary>
        ''' レジストリパス
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Property RegistryPath() As String
            Get
                Return myRegistryPath
            End Get
            Set(ByVal value As String)
                myRegistryPath = value
            End Set
        End Property

        ''' <summary>
        ''' 共通パラメータ設定をコピーします。
        ''' </summary>
        ''' <returns>コピーした結果</returns>
        ''' <remarks>
        ''' </remarks>
        Friend Function Copy() As CCommonSetting

            Dim newSetting As New CCommonSetting
            With newSetting
                ' Only the reference is copied: both settings objects end up holding the same Form
                ' instance, so closing or changing it affects both.
                .ParentForm = ParentForm
                ' Strings are immutable in .NET, so sharing the same string instance between copy
                ' and source works the same as a separate copy.
                .MessageBoxTitle = MessageBoxTitle
                .HelpPath = HelpPath
                .IsJapan = IsJapan
                .RegistryHKEYPlace = RegistryHKEYPlace
                .RegistryPath = RegistryPath
            End With
            Return newSetting

        End Function

    End Class

End Namespace
