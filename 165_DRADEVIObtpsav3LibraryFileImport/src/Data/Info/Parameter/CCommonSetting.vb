' Holds an owner Form, a message box title, a help path and two Boolean flags. Copy duplicates all
' five values. SetV3DataObject fills four of them from the v2 request's CommonSetting.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib

Namespace Data.Info.Parameter
    Public Class CCommonSetting
        Public Property ParentForm() As Form
            Get
                Return myParentForm
            End Get
            Set(ByVal value As Form)
                myParentForm = value
            End Set
        End Property
        Public Property MessageBoxTitle() As String
            Get
                Return myMessageBoxTitle
            End Get
            Set(ByVal value As String)
                myMessageBoxTitle = value
            End Set
        End Property
        Public Property HelpPath() As String
            Get
                Return myHelpPath
            End Get
            Set(ByVal value As String)
                myHelpPath = value
            End Set
        End Property
        Public Property IsJapan() As Boolean
            Get
                Return myIsJapan
            End Get
            Set(ByVal value As Boolean)
                myIsJapan = value
            End Set
        End Property
        Public Property IsYOMIKANA() As Boolean
            Get
                Return myIsYOMIKANA
            End Get
            Set(ByVal value As Boolean)
                myIsYOMIKANA = value
            End Set
        End Property

        ''' <summary>
        ''' The copy refers to the same Form instance as the original. Strings cannot be changed in
        ''' place, so the Form is the only member whose changes show through both objects.
        ''' </summary>
        Friend Function Copy() As Data.Info.Parameter.CCommonSetting
            Dim objCommonSetting As New Data.Info.Parameter.CCommonSetting
            With objCommonSetting
                .ParentForm = Me.ParentForm
                .MessageBoxTitle = Me.MessageBoxTitle
                .HelpPath = Me.HelpPath
                .IsJapan = Me.IsJapan
                .IsYOMIKANA = Me.IsYOMIKANA
            End With

            Return objCommonSetting
        End Function

        ''' <summary>
        ''' IsYOMIKANA is not read here, so after this call it still holds its earlier value, which
        ''' is False on a fresh instance. ParentForm takes the v2 object's Form reference as it is.
        ''' </summary>
        Friend Sub SetV3DataObject(ByVal objRequest As DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.CRequest)
            Dim objV2Parameter As DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.Info.Parameter.CCommonSetting = objRequest.CommonSetting
            Me.ParentForm = objV2Parameter.ParentForm
            Me.MessageBoxTitle = objV2Parameter.MessageBoxTitle
            Me.HelpPath = objV2Parameter.HelpPath
            Me.IsJapan = objV2Parameter.IsJapan
        End Sub

        ''' <summary>
        ''' Only a reference to the Form is kept, and nothing in this class disposes it.
        ''' </summary>
        Private myParentForm As Form
        Private myMessageBoxTitle As String
        Private myHelpPath As String
        Private myIsJapan As Boolean
        Private myIsYOMIKANA As Boolean
    End Class
End Namespace
