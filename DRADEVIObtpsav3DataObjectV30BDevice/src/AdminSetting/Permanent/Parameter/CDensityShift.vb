' Holds four density shift settings as strings: TextPhot, Text, Photo and Pencil. It can make a
' value copy and compare two instances field by field. The constructor starts every field as an
' empty string, so Equals has no null field to hit until a setter assigns Nothing. Equals checks
' the fields in declaration order and returns at the first difference.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' 濃度シフトクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CDensityShift
        ''' <summary>
        ''' 濃度シフト
        ''' </summary>
        ''' <remarks></remarks>
        Dim myTextPhot As String
        Public Property TextPhot() As String
            Get
                Return myTextPhot
            End Get
            Set(ByVal Value As String)
                myTextPhot = Value
            End Set
        End Property

        ''' <summary>
        ''' 文字
        ''' </summary>
        ''' <remarks></remarks>
        Dim myText As String
        Public Property Text() As String
            Get
                Return myText
            End Get
            Set(ByVal Value As String)
                myText = Value
            End Set
        End Property

        ''' <summary>
        ''' 写真
        ''' </summary>
        ''' <remarks></remarks>
        Dim myPhoto As String
        Public Property Photo() As String
            Get
                Return myPhoto
            End Get
            Set(ByVal Value As String)
                myPhoto = Value
            End Set
        End Property

        ''' <summary>
        ''' 鉛筆
        ''' </summary>
        ''' <remarks></remarks>
        Dim myPencil As String
        Public Property Pencil() As String
            Get
                Return myPencil
            End Get
            Set(ByVal Value As String)
                myPencil = Value
            End Set
        End Property

        ''' <summary>
        ''' 初期値
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Starting from "" rather than Nothing lets Equals call String.Equals on every field
            ' of a fresh instance without a NullReferenceException.
            myTextPhot = ""
            myText = ""
            myPhoto = ""
            myPencil = ""

        End Sub

        ''' <summary>
        ''' コピー生成<br/>
        ''' 内容を複製したインスタンスを生成する
        ''' </summary>
        ''' <returns>生成されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDensityShift
            Dim objInfo As New CDensityShift()
            With objInfo
                ' Strings are immutable, so sharing the same references still gives a copy that
                ' stays independent of later changes to this instance.
                .TextPhot = TextPhot
                .Text = Text
                .Photo = Photo
                .Pencil = Pencil
            End With

            Return (objInfo)
        End Function

        ''' <summary>
        ''' 同一性評価<br/>
        ''' 引数のインスタンスと内容について同一かを評価する
        ''' </summary>
        ''' <param name="objInfo">評価対象のインスタンス</param>
        ''' <returns>評価結果</returns>
        ''' <remarks></remarks>
        Public Function [Equals](ByVal objInfo As CDensityShift) As Boolean
            ' Passing Nothing as objInfo makes the first member access through this With block
            ' throw NullReferenceException.
            With objInfo
                ' String.Equals is ordinal and case-sensitive. For example, "1" and "01" compare
                ' unequal, and so do "a" and "A".
                If Me.TextPhot.Equals(.TextPhot) = False Then
                    Return (False)
                End If
                If Me.Text.Equals(.Text) = False Then
                    Return (False)
                End If
                If Me.Photo.Equals(.Photo) = False Then
                    Return (False)
                End If
                If Me.Pencil.Equals(.Pencil) = False Then
                    Return (False)
                End If
            End With

            ' Reached only when all four fields match. This method does not override
            ' Object.Equals, so Object-typed calls and list lookups still compare by reference.
            Return (True)
        End Function

    End Class
End Namespace
