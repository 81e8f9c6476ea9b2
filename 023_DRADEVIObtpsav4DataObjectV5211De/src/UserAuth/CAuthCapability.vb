Option Strict On

Imports System.Xml.Serialization

Namespace UserAuth
''' <summary>
''' 認証機能WebJob事前設定情報（認証機能）
''' </summary>
''' <remarks></remarks>
<Xml.Serialization.XmlType(Namespace:="DataObjectV5211.Device.UserAuth")> _
Public Class CAuthCapability


    ''' <summary>ユーザ認証機能で許可されているエントリー量</summary>
    Private myMaxEntry As String

    ''' <summary>スイッチON設定時</summary>
    Public Const Const_ON As String = "On"

    ''' <summary>スイッチOFF設定時</summary>
    Public Const Const_OFF As String = "Off"

    ''' <summary>ユーザ認証機能で許可されているエントリー量</summary>
    Public Property MaxEntry() As String
        Get
            Return myMaxEntry
        End Get
        Set(ByVal Value As String)
            myMaxEntry = Value
        End Set
    End Property


    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' -----------------------------------------------------------------
    ''' <create date="2011-11-15" name="">
    ''' </create>
    ''' <update date="" name="">
    ''' </update>
    ''' -----------------------------------------------------------------
    ''' <remarks></remarks>
    Public Sub New()
        ' MaxEntry is held as text and is never parsed or range-checked here, so "0" and "00" are
        ' different values to Equals.
        myMaxEntry = "0"
    End Sub

    ''' <summary>
    ''' コピーを生成する
    ''' </summary>
    ''' <returns>コピー</returns>
    ''' -----------------------------------------------------------------
    ''' <create date="2011-11-15" name="">
    ''' </create>
    ''' <update date="" name="">
    ''' </update>
    ''' -----------------------------------------------------------------
    ''' <remarks></remarks>
    Public Function Copy() As CAuthCapability
        ' Only MaxEntry exists to copy; strings are immutable, so sharing the reference still
        ' gives an independent copy.
        Dim wkCopy As New CAuthCapability
        With wkCopy
            .MaxEntry = Me.MaxEntry
        End With

        Return wkCopy
    End Function

    ''' <summary>
    ''' 自身と指定したCAuthCapabilityを比較します
    ''' </summary>
    ''' <param name="objInfo">比較するCAuthCapability</param>
    ''' -----------------------------------------------------------------
    ''' <create date="2011-11-15" name="">
    ''' </create>
    ''' <update date="" name="">
    ''' </update>
    ''' -----------------------------------------------------------------
    ''' <remarks></remarks>
    ''' <returns>True:一致 False:不一致</returns>
    Public Overloads Function Equals(ByVal objInfo As CAuthCapability) As Boolean
        ' Overloads, not Overrides: Object.Equals and GetHashCode keep reference identity, so
        ' collections treat two instances with the same MaxEntry as distinct. objInfo must not be
        ' Nothing, or the member access below throws NullReferenceException.
        Dim wkCAuthCapability As CAuthCapability = CType(objInfo, CAuthCapability)


        ' String.Equals is ordinal and case-sensitive; it throws if this MaxEntry was set to
        ' Nothing.
        If Me.MaxEntry.Equals(wkCAuthCapability.MaxEntry) = False Then
            Return False
        End If

        wkCAuthCapability = Nothing
        Return True
    End Function


End Class
End Namespace
