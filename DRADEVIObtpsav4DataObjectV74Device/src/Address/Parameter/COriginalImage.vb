' Holds the original image-quality choice as one text value, normally one of the OriginalImage_
' constants. The constructor and SetDefault both choose TextPrintedPhoto. Copy carries that single
' value to a new instance and Equals compares it.
Option Explicit On

Namespace Address.Parameter

    <Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class COriginalImage
        Public Const OriginalImage_Text As String = "Text"
        Public Const OriginalImage_TextPhoto As String = "TextPhoto"
        Public Const OriginalImage_Photo As String = "Photo"
        Public Const OriginalImage_LowContrastOriginal As String = "LowContrastOriginal"
        Public Const OriginalImage_TextPrintedPhoto As String = "TextPrintedPhoto"
        Public Const OriginalImage_PrintedPhoto As String = "PrintedPhoto"
        Public Const OriginalImage_Map As String = "Map"
        Public Const OriginalImage_GenerationCopy As String = "GenerationCopy"
        Public Const OriginalImage_Custom As String = "Custom"

        ''' <summary>	原稿画質 */</summary>
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal value As String)
                Me.myType = value
            End Set
        End Property
        ''' <summary>
        ''' Any string is accepted here; nothing restricts the value to the constants above.
        ''' </summary>
        Private myType As String

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            Me.myType = OriginalImage_TextPrintedPhoto
        End Sub

        ''' <summary>
        ''' インスタンス複製
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        Public Function Copy() As COriginalImage
            ' The new instance's constructor default is overwritten with this instance's Type.
            Dim objForRet As New COriginalImage
            With objForRet
                .Type = Me.Type
            End With
            Return objForRet
        End Function

        ''' <summary>
        ''' 等価判定
        ''' </summary>
        ''' <param name="objInfo">判定対象インスタンス</param>
        ''' <returns>判定結果</returns>
        Public Overloads Function Equals(ByVal objInfo As COriginalImage) As Boolean
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so "text" does not match "Text".
                ' This instance's Type must not be Nothing, while a Nothing Type on objInfo simply
                ' compares unequal.
                If Me.Type.Equals(.Type) = False Then Return (False)
            End With
            Return (True)
        End Function

        Public Sub SetDefault()
            ' Restores the same value the constructor sets.
            Me.myType = COriginalImage.OriginalImage_TextPrintedPhoto
        End Sub
    End Class

End Namespace
