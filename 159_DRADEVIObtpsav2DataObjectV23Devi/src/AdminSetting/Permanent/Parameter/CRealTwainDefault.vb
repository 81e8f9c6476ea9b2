' Holds a single string setting, PanelLockTimeOut, which starts empty. Copy moves it into a new
' instance, and Equals compares it as text.
Option Explicit On
Option Strict On

Namespace AdminSetting.Permanent.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CRealTwainDefault
        ''' <summary>
        ''' Kept as text with no numeric parsing, so the value is stored exactly as set.
        ''' </summary>
        Private myPanelLockTimeOut As String = ""

        ''' <summary>
        ''' PanelLockTimeOut
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PanelLockTimeOut() As String
            Get
                Return Me.myPanelLockTimeOut
            End Get
            Set(ByVal Value As String)
                Me.myPanelLockTimeOut = Value
            End Set
        End Property

        ''' <summary>Copy用コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>このインスタンスのコピーを生成します</summary>
        ''' <returns>コピーされた新しいインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CRealTwainDefault
            Dim tmpInfo As New CRealTwainDefault
            With tmpInfo
                ' This one property is the whole state of the object, so this single assignment
                ' makes a full copy.
                .PanelLockTimeOut = Me.PanelLockTimeOut
            End With
            Return tmpInfo
        End Function

        ''' <summary>プロパティの値を比較し一致した場合 true を返します</summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>一致した場合 true</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CRealTwainDefault) As Boolean
            With objInfo
                ' This is a text comparison, so "5" and "05" count as different. objInfo must not
                ' be Nothing.
                If Me.PanelLockTimeOut.Equals(.PanelLockTimeOut) = False Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
