Option Explicit On

Namespace AdminSetting.Permanent
    ''' <summary>
    '''    CustompaperData
    ''' </summary>
    Public Class CCustomPaperData

#Region " 宣言 "
        ''' <summary>Index</summary>
        Private myIndex As String = "1"         'ADD 2011,10,28

        ''' <summary>
        ''' Index starts at "1", not empty, so a new object already carries an index.
        ''' </summary>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        ''' <summary>Name</summary>
        Private myName As String = ""         'ADD 2011,10,28

        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        ''' <summary>メディアタイプ </summary>
        Private myMediaType As String = ""     'ADD 2011,10,28

        Public Property MediaType() As String
            Get
                Return myMediaType
            End Get
            Set(ByVal value As String)
                myMediaType = value
            End Set
        End Property

#End Region

#Region " コンストラクタとデストラクタ "


        ''' <summary>
        '''     初期化
        ''' </summary>
        Public Sub New()
        End Sub

#End Region

#Region " メソッド "

        ''' <summary>
        '''     このオブジェクトの内容を別のオブジェクトにコピーする
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        Public Function Copy() As CCustomPaperData

            ' All three values are strings, so the copy shares no changeable state with this
            ' object.
            Dim objInfo As New CCustomPaperData

            With objInfo
                .Index = Index         'ADD 2011,10,28
                .Name = Name
                .MediaType = MediaType 'ADD 2011,10,28
            End With

            Return objInfo
        End Function

        ''' <summary>
        '''     プロパティ比較
        ''' </summary>
        ''' <returns>プロパティが一致するか否か</returns>
        Public Overloads Function Equals(ByVal objInfo As CCustomPaperData) As Boolean

            ' objInfo must not be Nothing. All three values are compared ordinally and
            ' case-sensitively, so "A4" and "a4" differ.
            With objInfo
                If Me.Index.Equals(.Index) = False Then    'ADD 2011,10,28
                    Return False
                End If
                If Me.Name.Equals(.Name) = False Then
                    Return False
                End If
                If Me.MediaType.Equals(.MediaType) = False Then    'ADD 2011,10,28
                    Return False
                End If
            End With
            Return True

        End Function

#End Region

    End Class


End Namespace
