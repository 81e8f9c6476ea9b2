' Holds the original image type as a single string, starting at OriginalImage_TextPrintedPhoto.
' The constants list named values, but the Type setter accepts any string. Copy hands the string
' to a new instance, and Equals compares it ordinally and case-sensitively. SetDefault restores
' the field initializer's value, so a reset instance and a new one compare equal.
Option Strict On
Option Explicit On

Namespace Address.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class COriginalImage

        '''<summary>原稿種類</summary>
        Private myType As String = OriginalImage_TextPrintedPhoto

        ''' <summary>
        ''' Constants are compile-time values, so the field initializer above can use
        ''' OriginalImage_TextPrintedPhoto even though it is declared later.
        ''' </summary>
        Public Const OriginalImage_Text As String = "Text"
        Public Const OriginalImage_TextPhoto As String = "TextPhoto"
        Public Const OriginalImage_Photo As String = "Photo"
        Public Const OriginalImage_LowContrastOriginal As String = "LowContrastOriginal"
        Public Const OriginalImage_TextPrintedPhoto As String = "TextPrintedPhoto"
        Public Const OriginalImage_PrintedPhoto As String = "PrintedPhoto"
        Public Const OriginalImage_Map As String = "Map"
        Public Const OriginalImage_GenerationCopy As String = "GenerationCopy"
        Public Const OriginalImage_Custom As String = "Custom"

        '''<summary>原稿種類</summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal strValue As String)
                myType = strValue
            End Set
        End Property

        ''' <summary>
        ''' クラスの初期化を行う
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 自クラスの内容をコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As COriginalImage
            Dim originalImage As New COriginalImage()
            With originalImage
                .Type = Type
            End With
            Return originalImage
        End Function


        ''' <summary>
        ''' 自クラスの内容を比較
        ''' </summary>
        ''' <param name="objInfo">[IN]比較対象のオブジェクト</param>
        ''' <returns>比較結果(True:等しい、False:等しくない)</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As COriginalImage) As Boolean
            With objInfo
                ' A Nothing objInfo, or a Nothing Type on this side, throws
                ' NullReferenceException; "photo" does not equal OriginalImage_Photo.
                If Not Me.Type.Equals(.Type) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' デフォルト状態へ変更する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            myType = OriginalImage_TextPrintedPhoto
        End Sub

    End Class
End Namespace
