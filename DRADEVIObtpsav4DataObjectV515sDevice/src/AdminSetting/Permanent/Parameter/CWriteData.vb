' Holds an on/off switch and a timeout as strings for XML serialization, with IsEnable converting
' the switch to and from a Boolean. IsEnable is excluded from serialization. Copy duplicates the
' two private fields. Equals compares the stored text rather than the Boolean meaning.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    '*****************************************************************************
    '*　機能：WriteData情報を一まとめにした構造体
    '*****************************************************************************
    Public Class CWriteData

        '----------------------------------------------
        ' Enable
        '----------------------------------------------
        Public Const ENABLE_ON As String = "On"
        Public Const ENABLE_OFF As String = "Off"

        ''' <summary>
        ''' Starts at ENABLE_OFF, so IsEnable is False on creation. Only the exact text "On" reads
        ''' as enabled.
        ''' </summary>
        Private myEnable As String = ENABLE_OFF

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        '----------------------------------------------
        ' TimeOut
        '----------------------------------------------
        Private myTimeOut As String = "1"

        ''' <summary>
        ''' The timeout is kept as text with a default of "1". It is not checked to be numeric.
        ''' </summary>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property

        '----------------------------------------------
        ' Constructor
        '----------------------------------------------
        Public Sub New()
            ' BodyAction:
            ' This constructor currently does nothing.

        End Sub

        '****************************************************************************
        '*　機能：オブジェクトのコピーを作成するメソッド
        '*　引数：なし
        '*　戻値：複製されたオブジェクト
        '****************************************************************************
        Public Function Copy() As CWriteData

            ' CopyTo a new instance 
            Dim instance As New CWriteData

            ' The fields of the new instance are assigned directly. For strings, this matches
            ' copying through the properties.
            With instance
                ' copy from this
                .myEnable = myEnable
                .myTimeOut = myTimeOut
            End With

            ' Return
            Return instance

        End Function

        '****************************************************************************
        '*　機能：オブジェクトの等価演算を行うメソッド
        '*　引数：比較するオブジェクト
        '*　戻値：TRUE, FALSE
        '****************************************************************************
        Public Overloads Function Equals(ByVal objInfo As CWriteData) As Boolean

            With objInfo
                ' Raw comparison: "Off" and "" are unequal though both mean IsEnable = False. The
                ' argument must not be Nothing.
                If Not (Me.Enable.Equals(.Enable)) Then
                    Return False
                End If
                If Not (Me.TimeOut.Equals(.TimeOut)) Then
                    Return False
                End If
            End With

            Return True
        End Function

        '''-------------------------------------------------------------------------------
        ''' ブロック削除対応プロパティ追加
        '''   String型"On"、"Off"のEnableプロパティを元本が同じBoolean型TRUE,FALSE
        '''   に変換するプロパティです
        '''-------------------------------------------------------------------------------
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Using the constant as receiver means a Nothing Enable yields False. Text such as
                ' "ON" also yields False.
                If ENABLE_ON.Equals(myEnable) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter leaves only "On" or "Off". Example: "ON" read through IsEnable
                ' (False) and set back becomes "Off".
                If Value Then
                    myEnable = ENABLE_ON
                Else
                    myEnable = ENABLE_OFF
                End If
            End Set
        End Property

    End Class ' CWriteData

End Namespace
