Option Explicit On


Namespace AdminSetting.Permanent.Parameter


    ''' <summary>
    '''    Dial-In設定クラス
    ''' </summary>
    Public Class CDialIn

#Region " 宣言 "
        ''' <summary>設定値- ON/OFF</summary>
        Private myEnable As String = "False"         'ADD 2012,01,06
        ''' <summary>
        ''' Starts as the text "False", not the "On"/"Off" used by other settings classes. There is
        ''' no Boolean accessor, so callers read and write this text directly.
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>Fax番号取得</summary>
        Private myFaxNo As String = ""         'ADD 2012,01,06
        Public Property FaxNo() As String
            Get
                Return myFaxNo
            End Get
            Set(ByVal value As String)
                myFaxNo = value
            End Set
        End Property

        ''' <summary>TEL番号</summary>
        Private myTelNo As String = ""         'ADD 2012,01,06
        Public Property TelNo() As String
            Get
                Return myTelNo
            End Get
            Set(ByVal value As String)
                myTelNo = value
            End Set
        End Property

        ''' <summary>PC-FAX時番号</summary>
        Private myPcFaxNo As String = ""     'ADD 2012,01,06
        Public Property PcFaxNo() As String
            Get
                Return myPcFaxNo
            End Get
            Set(ByVal value As String)
                myPcFaxNo = value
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
        Public Function Copy() As CDialIn

            Dim objInfo As New CDialIn

            With objInfo
                .Enable = Enable
                .FaxNo = FaxNo
                .TelNo = TelNo
                .PcFaxNo = PcFaxNo
            End With

            Return objInfo
        End Function

        ''' <summary>
        '''     プロパティ比較
        ''' </summary>
        ''' <returns>プロパティが一致するか否か</returns>
        Public Overloads Function Equals(ByVal objInfo As CDialIn) As Boolean

            ' objInfo must not be Nothing. The numbers are compared as exact text, so one number
            ' written with and without separators counts as two different values.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.FaxNo.Equals(.FaxNo) = False Then
                    Return False
                End If
                If Me.TelNo.Equals(.TelNo) = False Then
                    Return False
                End If
                If Me.PcFaxNo.Equals(.PcFaxNo) = False Then
                    Return False
                End If
            End With
            Return True

        End Function

#End Region

    End Class

End Namespace
