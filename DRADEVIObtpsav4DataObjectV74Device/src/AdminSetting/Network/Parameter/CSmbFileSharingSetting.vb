' Holds the SMB file-sharing switch as an "On"/"Off" string for XML settings data, with a Boolean
' view over the same field. XmlSerializer writes the string property. IsSmbFileSharing is left out
' of XML and translates to and from that string, and Copy and Equals use the string alone.
Namespace AdminSetting.Network.Parameter
''' -----------------------------------------------------------------------------
''' Class    : Device.AdminSetting.Network.Parameter.CSmbFileSharingSetting
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' SMB File Sharing Setting クラス
''' </summary>
''' <remarks>
''' </remarks>
<System.Xml.Serialization.XmlType(TypeName:="SmbFileSharingSetting")> _
Public Class CSmbFileSharingSetting

    ''' <summary>SMB File Sharinge定数</summary>
    Public Const COMMON_ON As String = "On"
    Public Const COMMON_OFF As String = "Off"

    ''' <summary>SMB File Sharing</summary>
    Private mySmbFileSharing As String

    ''' <summary>SMB File Sharing</summary>
    Public Property SmbFileSharing() As String
        Get
            Return Me.mySmbFileSharing
        End Get
        Set(ByVal Value As String)
            Me.mySmbFileSharing = Value
        End Set
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Sub New()
        ' Instances are created here by XmlSerializer as well, so a document without this element
        ' leaves sharing on.
        Me.mySmbFileSharing = COMMON_ON
    End Sub

    ''' <summary>
    ''' インスタンスの複製を作成します
    ''' </summary>
    ''' <returns>複製されたインスタンス</returns>
    ''' <remarks>
    ''' インスタンスの複製を作成します。
    ''' </remarks>
    Public Function Copy() As CSmbFileSharingSetting
        Dim obj As New CSmbFileSharingSetting

        obj.SmbFileSharing = Me.SmbFileSharing


        Return obj
    End Function

    ''' <summary>
    ''' インスタンスの内容が等しいかどうか調べる
    ''' </summary>
    ''' <param name="objInfo">このクラスのインスタンス</param>
    ''' <returns>等しい場合：True; 等しくない場合：False</returns>
    ''' <remarks>
    ''' インスタンスの内容が等しいかどうか調べる
    ''' </remarks>
    Public Overloads Function Equals(ByVal objInfo As CSmbFileSharingSetting) As Boolean
        ' objInfo and this instance's value must not be Nothing, and the match is ordinal and
        ' case-sensitive.
        With objInfo
            If Not Me.SmbFileSharing.Equals(.SmbFileSharing) Then
                Return False
            Else
                Return True
            End If
        End With
    End Function

    ''' <summary>
    ''' SMB File Sharingの有効／無効を設定する
    ''' </summary>
    ''' <returns>SMB File Sharingの有効／無効</returns>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlIgnore()> _
    Public Property IsSmbFileSharing() As Boolean
        Get
            ' The = comparison with Nothing is True for both Nothing and "", so either becomes
            ' "Off" before the test. This differs from the constructor's "On": a new object reads
            ' True, but one whose value was set to "" reads False and then holds "Off".
            If Me.mySmbFileSharing = Nothing OrElse Me.mySmbFileSharing.Length = 0 Then
                'データが無ければ、デフォルト値の設定
                Me.mySmbFileSharing = CSmbFileSharingSetting.COMMON_OFF
            End If

            If Me.mySmbFileSharing.Equals(CSmbFileSharingSetting.COMMON_ON) = True Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            ' This setter writes only "On" or "Off".
            If Value = True Then
                Me.mySmbFileSharing = CSmbFileSharingSetting.COMMON_ON
            Else
                Me.mySmbFileSharing = CSmbFileSharingSetting.COMMON_OFF
            End If
        End Set
    End Property

End Class
End Namespace
