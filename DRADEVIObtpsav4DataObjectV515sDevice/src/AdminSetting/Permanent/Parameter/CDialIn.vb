' Keeps the dial-in settings as four strings: the Fax-in switch, the fax number, the telephone
' number and the number for faxes sent from a PC. The switch is a string rather than a Boolean and
' starts as False, while the three numbers start empty. Copy and Equals each handle all four
' values through the properties, so a new field must be added to both methods, and to the
' constructor, before it is copied and compared.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' ダイヤルインに関するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDialIn

        '' Fax-in 設定
        Private myEnable As String

        '' Fax番号
        Private myFaxNo As String

        '' 電話番号
        Private myTelNo As String

        '' PCからのFax送信用
        Private myPcFaxNo As String

        ''' <summary>
        ''' Fax-in 設定を取得設定するプロパティです
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                ' Any text is accepted; nothing ties the value to the False form set in the
                ' constructor.
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Fax番号を取得設定するプロパティです
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FaxNo() As String
            Get
                Return Me.myFaxNo
            End Get
            Set(ByVal Value As String)

                Me.myFaxNo = Value

            End Set
        End Property

        ''' <summary>
        ''' 電話番号を取得設定するプロパティです
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TelNo() As String
            Get
                Return Me.myTelNo
            End Get
            Set(ByVal Value As String)
                Me.myTelNo = Value
            End Set
        End Property

        ''' <summary>
        ''' PCからのFax送信用を取得設定するプロパティです
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PcFaxNo() As String
            Get
                Return Me.myPcFaxNo
            End Get
            Set(ByVal Value As String)
                Me.myPcFaxNo = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Stored as the text False, so Equals treats False and false as different values.
            myEnable = "False"

            myFaxNo = ""

            myTelNo = ""

            myPcFaxNo = ""

        End Sub

        ''' <summary>
        ''' 現在のオブジェクトのコピーを作成します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDialIn

            Dim objInfo As New CDialIn

            With objInfo

                ' Strings are immutable, so sharing the references still gives a copy whose later
                ' changes do not affect this object.
                .Enable = Me.Enable

                .FaxNo = Me.FaxNo

                .TelNo = Me.TelNo

                .PcFaxNo = Me.PcFaxNo

            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 現在のオブジェクトが指定されたオブジェクトと等しいかどうか調べます
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDialIn) As Boolean

            With objInfo

                ' objInfo must not be Nothing and each field here must be non-Nothing, or
                ' String.Equals throws; the first field that differs ends the check.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                If Not Me.FaxNo.Equals(.FaxNo) Then
                    Return False
                End If

                If Not Me.TelNo.Equals(.TelNo) Then
                    Return False
                End If

                If Not Me.PcFaxNo.Equals(.PcFaxNo) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

End Namespace
