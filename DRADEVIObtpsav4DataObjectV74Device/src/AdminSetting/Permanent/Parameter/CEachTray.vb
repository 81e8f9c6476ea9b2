Option Explicit On

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    '''    専用トレイ設定
    ''' </summary>
    Public Class CEachTray

#Region " 宣言 "
        ''' <summary>Tray1</summary>
        Private myTray1 As String = ""         'ADD 2011,09,28

        ''' <summary>
        ''' Each tray value is separate text, and a new object starts with all six empty.
        ''' </summary>
        Public Property Tray1() As String
            Get
                Return myTray1
            End Get
            Set(ByVal value As String)
                myTray1 = value
            End Set
        End Property

        ''' <summary>Tray2</summary>
        Private myTray2 As String = ""         'ADD 2011,09,28

        Public Property Tray2() As String
            Get
                Return myTray2
            End Get
            Set(ByVal value As String)
                myTray2 = value
            End Set
        End Property

        ''' <summary>Tray3</summary>
        Private myTray3 As String = ""         'ADD 2011,09,28

        Public Property Tray3() As String
            Get
                Return myTray3
            End Get
            Set(ByVal value As String)
                myTray3 = value
            End Set
        End Property

        ''' <summary>Tray4 </summary>
        Private myTray4 As String = ""     'ADD 2011,09,28

        Public Property Tray4() As String
            Get
                Return myTray4
            End Get
            Set(ByVal value As String)
                myTray4 = value
            End Set
        End Property

        ''' <summary>Lct</summary>
        Private myLct As String = ""     'ADD 2011,09,28

        Public Property Lct() As String
            Get
                Return myLct
            End Get
            Set(ByVal value As String)
                myLct = value
            End Set
        End Property

        ''' <summary>Hand</summary>
        Private myHand As String = ""     'ADD 2011,09,28

        Public Property Hand() As String
            Get
                Return myHand
            End Get
            Set(ByVal value As String)
                myHand = value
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
        Public Function Copy() As CEachTray

            ' Copies all six values, Lct and Hand included.
            Dim objInfo As New CEachTray

            With objInfo
                .Tray1 = Tray1         'ADD 2011,09,28
                .Tray2 = Tray2
                .Tray3 = Tray3
                .Tray4 = Tray4
                .Lct = Lct
                .Hand = Hand
            End With

            Return objInfo
        End Function

        ''' <summary>
        '''     プロパティ比較
        ''' </summary>
        ''' <returns>プロパティが一致するか否か</returns>
        Public Overloads Function Equals(ByVal objInfo As CEachTray) As Boolean

            ' objInfo must not be Nothing, and none of this object's six values may be Nothing.
            ' The first differing value returns False, and comparison is ordinal and
            ' case-sensitive.
            With objInfo
                If Me.Tray1.Equals(.Tray1) = False Then    'ADD 2011,09,28
                    Return False
                End If
                If Me.Tray2.Equals(.Tray2) = False Then
                    Return False
                End If
                If Me.Tray3.Equals(.Tray3) = False Then    'ADD 2011,09,28
                    Return False
                End If
                If Me.Tray4.Equals(.Tray4) = False Then    'ADD 2011,09,28
                    Return False
                End If
                If Me.Lct.Equals(.Lct) = False Then    'ADD 2011,09,28
                    Return False
                End If
                If Me.Hand.Equals(.Hand) = False Then
                    Return False
                End If
            End With
            Return True

        End Function

#End Region


    End Class

End Namespace
