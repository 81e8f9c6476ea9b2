' Holds an on/off flag stored as the text "On" or "Off", plus a time value. IsEnable gives a
' Boolean view of the flag, and XmlIgnore keeps that view out of XmlSerializer output. Copy takes
' the time from CTimeValue.Copy, and Equals compares the flag, then the time.
Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' EcoPrint設定　Mk2TypeBの中に配置されるタグこのデータセットをControlServiceで
    ''' 取得する設定項目
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="AutoPowerOff")> _
    Public Class CAutoPowerOff

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"


        ''' <summary>
        ''' Defaults to COMMON_OFF, so a new object reads IsEnable as False.
        ''' </summary>
        Private myEnable As String = COMMON_OFF
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Private myTime As New CTimeValue
#Region "Set/Get myTime"
        Public Property Time() As CTimeValue
            Get
                Return Me.myTime
            End Get
            Set(ByVal Value As CTimeValue)
                Me.myTime = Value
            End Set
        End Property
#End Region

        Public Function Copy() As CAutoPowerOff
            Dim objReturn As New CAutoPowerOff

            With objReturn

                .Enable = Me.Enable
                .Time = Me.Time.Copy()

            End With

            Return objReturn
        End Function

        ''' <summary>
        ''' 2つのオブジェクトの内容が同一か比較する。
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>True:同一、False:異なる</returns>
        Public Overloads Function Equals(ByVal objInfo As CAutoPowerOff) As Boolean

            With objInfo

                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.Time.Equals(.Time) = False Then Return False

            End With

            Return True
        End Function

        ''' <summary>
        ''' EnableをBoolに変換するメソッド
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' The getter rewrites a Nothing or empty flag to "Off" in the field itself.
                ' Reading IsEnable can therefore change what Enable returns and what Equals sees:
                ' an object whose flag was empty becomes equal to one holding "Off" once its
                ' IsEnable is read.
                If myEnable Is Nothing OrElse myEnable = String.Empty Then
                    myEnable = COMMON_OFF
                End If
                ' Only the exact text "On" is True. "ON" or "1" reads as False.
                Return Me.myEnable.Equals(COMMON_ON)
            End Get
            Set(ByVal Value As Boolean)
                ' Writes through Enable rather than the field, so both paths store the same two
                ' constants.
                If Value Then
                    Me.Enable = COMMON_ON
                Else
                    Me.Enable = COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
