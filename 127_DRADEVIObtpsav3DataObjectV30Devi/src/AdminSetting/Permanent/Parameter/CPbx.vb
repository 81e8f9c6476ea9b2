' Stores an enable setting and an access-code string. Both are copied and compared as plain text,
' and no parsing or validation is done here.
Option Explicit On
Option Strict On

Namespace AdminSetting.Permanent.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPbx
        ''' <summary>
        ''' Enable is held as the text "False", not as a Boolean, and this class offers no Boolean
        ''' view of it. So "false" or "0" stored here would not equal the default in Equals.
        ''' </summary>
        Private myEnable As String = "False"
        Private myOutlineAccessCode As String = ""

        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' OutlineAccessCode
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OutlineAccessCode() As String
            Get
                Return Me.myOutlineAccessCode
            End Get
            Set(ByVal Value As String)
                Me.myOutlineAccessCode = Value
            End Set
        End Property

        ''' <summary>Copy用コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>このインスタンスのコピーを生成します</summary>
        ''' <returns>コピーされた新しいインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPbx
            Dim tmpInfo As New CPbx
            With tmpInfo
                .Enable = Me.Enable
                .OutlineAccessCode = Me.OutlineAccessCode
            End With
            Return tmpInfo
        End Function

        ''' <summary>プロパティの値を比較し一致した場合 true を返します</summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>一致した場合 true</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPbx) As Boolean
            With objInfo
                ' String comparison is ordinal and case-sensitive. Enable is checked before
                ' OutlineAccessCode, and the first mismatch ends the check.
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.OutlineAccessCode.Equals(.OutlineAccessCode) = False Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
