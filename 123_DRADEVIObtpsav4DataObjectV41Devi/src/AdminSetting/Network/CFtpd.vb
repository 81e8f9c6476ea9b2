' Holds the FTP server enable flag as text, serialized under the type name Ftpd, with Copy, Equals
' and a Boolean view over that single value.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    <System.Xml.Serialization.XmlType(TypeName:="Ftpd")> _
    Public Class CFtpd

#Region "メンバー変数"

        ''' <summary>
        ''' The default "False" keeps IsEnable readable. CBool throws InvalidCastException on text
        ''' it cannot parse, such as an empty string.
        ''' </summary>
        Private myEnable As String = "False"                  '有効

#End Region

#Region "プロパティ"

        ''' --- 有効 ---
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"

        ''' <summary> 
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

#End Region

#Region "機能"

        ''' <summary>
        ''' CFtpd クラスのインスタンスと同じ情報をもつ、別のCFtpdクラスのインスタンスを生成します。
        ''' </summary>
        ''' <returns>生成された CFtpd クラスのインスタンス</returns>
        Public Function Copy() As CFtpd

            Dim objInstance As New CFtpd
            With objInstance
                '==== 情報を取得 ====
                .Enable = Enable
            End With
            Return objInstance
        End Function

        ''' <summary>
        ''' 指定したCFtpdクラスの情報がこのインスタンスと同じかどうかをテストします。
        ''' </summary>
        ''' <param name="objInfo">このインスタンスと比較するCFtpdクラス</param>
        ''' <returns>オブジェクトが同じ情報であればTrue、異なれば False</returns>
        Public Function Equals(ByVal objInfo As CFtpd) As Boolean

            With objInfo
                ' objInfo must not be Nothing. The comparison is ordinal and case-sensitive, so
                ' "False" and "false" differ even though CBool reads both as False.
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region

#Region "プロパティ(Ignore)"

        ''' <summary>
        ''' Setting a value replaces whatever text Enable held. For example, "1" reads as True, but
        ''' after IsEnable = True the field holds "True".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                myEnable = CStr(value)
            End Set
        End Property

#End Region

    End Class
End Namespace
