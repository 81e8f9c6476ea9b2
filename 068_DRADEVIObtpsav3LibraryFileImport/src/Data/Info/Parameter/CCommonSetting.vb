' Holds settings shared across the import: an owning Form, a message box title, a help file path,
' and the IsJapan and IsYOMIKANA flags. Each one is a plain get/set property over a private field.
' Copy returns a new instance filled from these properties, and the CSV delimiter form reads
' HelpPath from it to find its help file.
Imports System.Windows.Forms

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
        ''' Copies field by field. The Booleans and Strings become independent of the source.
        ''' ParentForm is a reference type, so the copy and the source point at the same Form
        ''' instance.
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
        ''' Stays Nothing until assigned. Copy passes Nothing along unchanged.
        ''' </summary>
        Private myParentForm As Form
        Private myMessageBoxTitle As String
        Private myHelpPath As String
        Private myIsJapan As Boolean
        Private myIsYOMIKANA As Boolean
    End Class
End Namespace
