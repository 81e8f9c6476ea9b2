' Holds four text values, under the names TextPhot, Text, Photo and Pencil, with a field-by-field
' copy and comparison. Nothing here parses or limits the values; they are stored, copied and
' compared as plain strings.
Namespace AdminSetting.Permanent.Parameter
    Public Class CDensityShift

#Region "Field"
        Private myTextPhot As String
        Private myText As String
        Private myPhoto As String
        Private myPencil As String
#End Region

#Region "Property"
        Public Property TextPhot() As String
            Set(ByVal Value As String)
                myTextPhot = Value
            End Set
            Get
                Return myTextPhot
            End Get
        End Property

        Public Property Text() As String
            Set(ByVal Value As String)
                myText = Value
            End Set
            Get
                Return myText
            End Get
        End Property

        Public Property Photo() As String
            Set(ByVal Value As String)
                myPhoto = Value
            End Set
            Get
                Return myPhoto
            End Get
        End Property

        Public Property Pencil() As String
            Set(ByVal Value As String)
                myPencil = Value
            End Set
            Get
                Return myPencil
            End Get
        End Property

#End Region

#Region "Constructor"
        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        Public Sub New()
            ' All four start as empty strings, not Nothing, which Equals relies on because it
            ' calls Equals on this object's own fields.
            myTextPhot = ""
            myText = ""
            myPhoto = ""
            myPencil = ""
        End Sub
#End Region

#Region "Copy"
        ''' <summary>
        ''' 自身の複製を作成する
        ''' </summary>
        Public Function Copy() As CDensityShift
            ' Copy gives a separate object with the same four strings, so later setter calls on
            ' either side do not affect the other.
            Dim objNew As New CDensityShift

            With objNew
                .TextPhot = Me.TextPhot
                .Text = Me.Text
                .Photo = Me.Photo
                .Pencil = Me.Pencil
            End With

            Return objNew

        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        ''' <returns>一致時 True</returns>
        Public Overloads Function Equals(ByVal objInfo As CDensityShift) As Boolean
            With objInfo
                ' Fields are checked in the order TextPhot, Text, Photo, Pencil, and the first
                ' mismatch returns False. Matching is ordinal, so "1" and "01" differ. A null
                ' objInfo throws NullReferenceException.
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
#End Region

    End Class
End Namespace
