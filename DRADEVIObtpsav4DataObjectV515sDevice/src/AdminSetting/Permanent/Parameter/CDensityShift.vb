' Holds four density shift values, for Text/Photo, Text, Photo and Pencil, as plain strings with
' no parsing or range check. The constructor sets each value to an empty string, so a new object
' has no Nothing fields when Copy and Equals read all four through the properties. Copy returns an
' independent object with the same values. Equals is True only when every one of the four strings
' matches exactly.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' Carries no XML type attribute, so the serializer uses its default name and namespace for
    ''' this class.
    ''' </summary>
    Public Class CDensityShift

        '' Text/Photo　濃度シフト
        Private myTextPhot As String


        '' Text　濃度シフト
        Private myText As String

        '' Photo　濃度シフト
        Private myPhoto As String

        '' Pencil 濃度シフト
        Private myPencil As String


        ''' <summary>
        ''' Text/Photo　濃度シフトを取得設定します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TextPhot() As String
            Get
                Return myTextPhot
            End Get
            Set(ByVal Value As String)
                Me.myTextPhot = Value
            End Set
        End Property


        ''' <summary>
        ''' Text　濃度シフトを取得設定します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Text() As String
            Get
                Return Me.myText
            End Get
            Set(ByVal Value As String)
                Me.myText = Value
            End Set
        End Property

        ''' <summary>
        ''' Photo　濃度シフトを取得設定します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Photo() As String
            Get
                Return Me.myPhoto
            End Get
            Set(ByVal Value As String)
                Me.myPhoto = Value
            End Set
        End Property

        ''' <summary>
        ''' Pencil　濃度シフトを取得設定します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Pencil() As String
            Get
                Return Me.myPencil
            End Get
            Set(ByVal Value As String)
                Me.myPencil = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Empty strings rather than Nothing let Equals call String.Equals on a fresh object
            ' without a null reference; a setter given Nothing removes that guarantee for its
            ' field.
            myTextPhot = ""
            myText = ""
            myPhoto = ""
            myPencil = ""

        End Sub

        ''' <summary>
        ''' 現在のオブジェクトのコピーを作成します
        ''' </summary>
        ''' <returns>現在のオブジェクトのコピー</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDensityShift
            Dim objInfo As New CDensityShift

            With objInfo
                .TextPhot = Me.TextPhot
                .Text = Me.Text
                .Photo = Me.Photo
                .Pencil = Me.Pencil
            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' 現在のオブジェクトが指定されたオブジェクトと等しいかどうか調べます
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDensityShift) As Boolean
            ' objInfo must not be Nothing, because With dereferences it at the first field check.
            With objInfo
                ' Checks stop at the first field that differs; the comparison is ordinal and
                ' case-sensitive, so numeric texts such as 01 and 1 count as different values.
                If Not Me.TextPhot.Equals(.TextPhot) Then
                    Return False
                End If

                If Not Me.Text.Equals(.Text) Then
                    Return False
                End If

                If Not Me.Photo.Equals(.Photo) Then
                    Return False
                End If

                If Not Me.Pencil.Equals(.Pencil) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

End Namespace
