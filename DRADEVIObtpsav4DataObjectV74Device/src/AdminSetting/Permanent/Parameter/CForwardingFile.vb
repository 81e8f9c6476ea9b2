Namespace AdminSetting.Permanent.Parameter
    ''' <remarks>ファイルの扱い処理順序</remarks>
    <System.Serializable()> _
     Public Class CForwardingFile
         'ファイルの扱い処理順序
#Region "Const"
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' File format names are Private to this class. The default is "Tiff".
        ''' </summary>
        Private Const FileFormat_Tiff As String = "Tiff"

        Private Const FileFormat_Pdf As String = "Pdf"
        Private Const FileFormat_CompactPdf As String = "CompactPdf"
        Private Const FileFormat_Jpeg As String = "Jpeg"
        Private Const FileFormat_Xps As String = "Xps"
        Private Const FileFormat_CompactXps As String = "CompactXps"

        ''' <summary>
        ''' Same strings as CForwarding's AttachmentFileSetting constants, declared separately.
        ''' </summary>
        Private Const OutputPageMode_AllPage As String = "AllPage"
        Private Const OutputPageMode_SeparationPage As String = "SeparationPage"


#End Region
#Region "Variable"
        Private myFileFormat As String = FileFormat_Tiff
        Private myOutputPageMode As String = OutputPageMode_AllPage
        ''' <summary>
        ''' PageUnit is text starting at "1". Equals compares it as text, so "1" and "01" differ.
        ''' </summary>
        Private myPageUnit As String = "1"
#End Region
#Region "Property"
        Public Property FileFormat() As String
            Get
                Return myFileFormat
            End Get
            Set(ByVal Value As String)
                myFileFormat = Value
            End Set
        End Property

        Public Property OutputPageMode() As String
            Get
                Return myOutputPageMode
            End Get
            Set(ByVal Value As String)
                myOutputPageMode = Value
            End Set
        End Property


        Public Property PageUnit() As String
            Get
                Return myPageUnit
            End Get
            Set(ByVal Value As String)
                myPageUnit = Value
            End Set
        End Property

#End Region

#Region "New"
        ''' <summary>
        ''' Constructorメソッド
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region "COPY/Equals"
        ''' <summary>
        ''' 自身の内容をコピーした新しいインスタンスを生成する
        ''' </summary>
        Public Function Copy() As CForwardingFile
            Dim objCopyForwardingFile As New CForwardingFile()

            With objCopyForwardingFile
                .FileFormat = Me.FileFormat
                .OutputPageMode = Me.OutputPageMode
                .PageUnit = Me.PageUnit
            End With
            Return objCopyForwardingFile
        End Function
        ''' <summary>
        ''' 値の比較を行う
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CForwardingFile) As Boolean
            ' objInfo must not be Nothing. Format, page mode and page unit are compared
            ' case-sensitively.
            With objInfo
                If Me.FileFormat.Equals(.FileFormat) = False Then
                    Return False
                End If
                If Me.OutputPageMode.Equals(.OutputPageMode) = False Then
                    Return False
                End If
                If Me.PageUnit.Equals(.PageUnit) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
