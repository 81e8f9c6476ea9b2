' Holds the TIFF output options, automatic paper selection and image position, as strings that
' start empty and are written by XmlSerializer under the parameter namespace. Copy returns a new
' instance with both strings, and Equals needs both to match.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' AdminSetting用用 TIFF設定
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CTiffSetting
        ''' <summary>
        ''' Empty by default, so two fresh instances compare equal.
        ''' </summary>
        Private myAutoPaperSelect As String = ""
        ''' <summary>
        '''  自動用紙選択
        ''' </summary>
        ''' <remarks></remarks>
        Public Property AutoPaperSelect() As String
            Get
                Return (myAutoPaperSelect)
            End Get
            Set(ByVal value As String)
                myAutoPaperSelect = value
            End Set
        End Property

        ''' <summary>
        ''' Stored as text with no check on its value.
        ''' </summary>
        Private myImagePosition As String = ""
        ''' <summary>
        ''' 画像位置
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ImagePosition() As String
            Get
                Return (myImagePosition)
            End Get
            Set(ByVal value As String)
                myImagePosition = value
            End Set
        End Property

        Public Sub New()
            MyBase.New()
        End Sub

#Region "複写処理"
        ''' <summary>
        ''' 複写処理
        ''' </summary>
        ''' <returns>複写された自身のクローン</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTiffSetting
            Dim objNew As New CTiffSetting

            ' String is immutable, so assigning the values is enough for an independent copy.
            With objNew
                .AutoPaperSelect = Me.AutoPaperSelect
                .ImagePosition = Me.ImagePosition
            End With
            Return (objNew)
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True:内容一致 False:内容不一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTiffSetting) As Boolean

            ' AutoPaperSelect is compared first, then ImagePosition, with ordinal, case-sensitive
            ' equality. A Nothing argument, or a property set to Nothing on this side, raises
            ' NullReferenceException.
            With objInfo
                If (Me.AutoPaperSelect.Equals(.AutoPaperSelect) = False) Then Return (False)
                If (Me.ImagePosition.Equals(.ImagePosition) = False) Then Return (False)
            End With
            Return (True)
        End Function
#End Region

    End Class
End Namespace
