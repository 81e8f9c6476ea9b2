' Holds two print-permission values as strings, both empty by default. Copy duplicates them, and
' Equals compares them ordinally.
Option Explicit On
Option Strict On

Namespace AdminSetting.Permanent.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPermission
        ''' <summary>
        ''' The empty defaults keep Equals from dereferencing Nothing on a new instance.
        ''' </summary>
        Private myFaxPrint As String = ""
        Private myPcPrint As String = ""

        ''' <summary>
        ''' FaxPrint
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FaxPrint() As String
            Get
                Return Me.myFaxPrint
            End Get
            Set(ByVal Value As String)
                Me.myFaxPrint = Value
            End Set
        End Property

        ''' <summary>
        ''' PcPrint
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PcPrint() As String
            Get
                Return Me.myPcPrint
            End Get
            Set(ByVal Value As String)
                Me.myPcPrint = Value
            End Set
        End Property

        ''' <summary>Copy用コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>このインスタンスのコピーを生成します</summary>
        ''' <returns>コピーされた新しいインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPermission
            Dim tmpInfo As New CPermission
            With tmpInfo
                .FaxPrint = Me.FaxPrint
                .PcPrint = Me.PcPrint
            End With
            Return tmpInfo
        End Function

        ''' <summary>プロパティの値を比較し一致した場合 true を返します</summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>一致した場合 true</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPermission) As Boolean
            With objInfo
                ' FaxPrint is compared before PcPrint, and the first mismatch returns False. A
                ' Nothing argument throws at the first member access.
                If Me.FaxPrint.Equals(.FaxPrint) = False Then Return False
                If Me.PcPrint.Equals(.PcPrint) = False Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
