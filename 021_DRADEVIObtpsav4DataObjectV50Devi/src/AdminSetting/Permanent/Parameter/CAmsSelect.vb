' Holds two string settings, Platen and Adf, with no validation. The constructor sets both to
' String.Empty, Copy clones them into a new instance, and Equals compares Platen and then Adf.
Imports System

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' 自動取り込み開始方式の選択結果クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAmsSelect

#Region "プロパティー"
        ''' <summary>原稿セット検知方式の値を取得・設定するプロパティー</summary>
        '''<value>原稿セット検知方式</value>
        ''' <remarks></remarks>
        Public Property Platen() As String
            Get
                Return Me.myPlaten
            End Get
            Set(ByVal Value As String)
                Me.myPlaten = Value
            End Set
        End Property
        ''' <summary>
        ''' The backing fields sit after their properties; their position has no effect, and the
        ''' constructor gives both a value before any property is read.
        ''' </summary>
        Private myPlaten As String
        ''' <summary>原稿セット検知方式の値を取得・設定するプロパティー</summary>
        ''' <value>原稿セット検知方式</value>
        ''' <remarks></remarks>
        Public Property Adf() As String
            Get
                Return Me.myAdf
            End Get
            Set(ByVal Value As String)
                Me.myAdf = Value
            End Set
        End Property
        Private myAdf As String
#End Region

#Region "コンストラクタ"
        ''' <summary>コンストラクタ処理</summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Without these assignments both fields would be Nothing, and Equals could not make
            ' its first String.Equals call.
            myPlaten = String.Empty
            myAdf = String.Empty
        End Sub

#End Region

#Region "public Function"
        ''' <summary>
        ''' インスタンスの複製を作成します。
        ''' </summary>
        ''' <returns>インスタンスの複製</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAmsSelect
            ' Strings are immutable, so copying the two references yields a fully independent
            ' instance.
            Dim objNew As New CAmsSelect

            With objNew
                .Platen = Me.Platen
                .Adf = Me.Adf
            End With

            Return objNew
        End Function
        ''' <summary>
        '''   同じ値を保持しているか評価します。
        ''' </summary>
        ''' <param name="objInfo"> 評価対象のインスタンス </param>
        ''' <returns>
        '''   true : 同じ値を保持している 
        '''   false: 保持している値が異なる
        ''' </returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAmsSelect) As Boolean
            With objInfo
                ' Comparison is ordinal and case-sensitive; the first difference returns False,
                ' and objInfo must not be Nothing.
                If Me.Platen.Equals(.Platen) = False Then
                    Return False
                End If
                If Me.Adf.Equals(.Adf) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region
    End Class
End Namespace
