' Holds the admission (allow-list) setting: an enable flag and a CFilteringAddressRangeList of
' address ranges. The flag is stored as the text "True" or "False" for XML. IsEnable converts that
' text to and from Boolean. Copy and Equals hand the list work to CFilteringAddressRangeList's own
' methods. GetItemByIndex finds a range by its Index string.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    ''' <summary>
    ''' クラス名:    Admission
    ''' </summary>
    ''' <remarks>
    ''' <para>作成情報：2010/06/08</para>
    ''' <para>更新情報：</para>
    ''' </remarks>
    <XmlType(TypeName:="Admission")> _
    Public Class CAdmission

#Region "プロパティの宣言"
        ''' <summary>機能有効設定</summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>アドレス範囲リスト</summary>
        ''' <value></value>
        ''' <remarks></remarks>
        <XmlArrayItem("AddressRange")> _
        Public Property AddressRangeList() As CFilteringAddressRangeList
            Get
                Return Me.myAddressRangeList
            End Get
            Set(ByVal Value As CFilteringAddressRangeList)
                Me.myAddressRangeList = Value
            End Set
        End Property
#End Region


#Region "公開プロパティの宣言"
        ''' <summary>アドレス範囲リスト MAX</summary>
        Public Const AddressRangeList_MAX As Integer = 5
#End Region

#Region "公開メソッドの宣言"
        ''' <summary>
        ''' コンストラクタ。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' The default "False" is the text CStr(False) produces, so IsEnable can parse it. No
            ' member of this class applies AddressRangeList_MAX (5) to the list.
            Me.myEnable = "False"
            Me.myAddressRangeList = New CFilteringAddressRangeList
        End Sub

        ''' <summary>
        ''' インスタンスのコピーを作成する。
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAdmission
            Dim objNew As New CAdmission
            objNew.Enable = Me.Enable
            ' The range list is duplicated through its own Copy rather than shared with the new
            ' instance.
            objNew.AddressRangeList = Me.AddressRangeList.Copy
            Return objNew
        End Function

        ''' <summary>
        ''' オブジェクトの比較をします。
        ''' </summary>
        ''' <param name="objInfo">管理者設定Admissionオブジェクト。 </param>
        ''' <returns>objInfoと同一ならTrue。</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAdmission) As Boolean

            Dim _Admission As CAdmission
            _Admission = objInfo
            ' objInfo and Me.Enable must not be Nothing. Enable is compared as exact text, so
            ' "true" and "True" differ here even though IsEnable returns True for both.
            If Me.Enable.Equals(_Admission.Enable) = False Then
                Return False
            End If

            ' Address Range list
            If Me.AddressRangeList.Equals(_Admission.AddressRangeList) = False Then
                Return False
            End If

            _Admission = Nothing

            Return True
        End Function
#End Region

#Region "メンバー変数の宣言"
        ''// 機能有効設定
        Private myEnable As String
        ''// 登録リスト設定
        Private myAddressRangeList As CFilteringAddressRangeList
#End Region

#Region "出力しないプロパティの宣言"
        ''' <summary>許可リスト機能 有効/無効</summary>
        ''' <value>有効ならTrue。無効ならFalse</value>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool parses the text. It accepts "True" or "False" in any case, or a number,
                ' where 0 is False and any other number is True. Other text, including an empty
                ' string or "On", throws InvalidCastException.
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr of a Boolean gives "True" or "False", so the setter always stores text the
                ' getter can parse.
                Me.myEnable = CStr(value)
            End Set
        End Property

#End Region

#Region "インデクサの宣言"
        ''' <summary>
        ''' 管理者設定Networkの[許可アドレス範囲]の配列からインデックスを基に要素を取得する。
        ''' </summary>
        ''' <value></value>
        ''' <returns>管理者設定Networkの[許可アドレス範囲]の要素</returns>
        ''' <remarks></remarks>
        Public Function GetItemByIndex(ByVal _Index As String) As CFilteringAddressRange
            ' Scans the list in order and returns the first range whose Index equals _Index. It
            ' returns Nothing when no range matches or the list is empty, so callers must check
            ' for Nothing.
            Dim adr As CFilteringAddressRange = Nothing
            For idx As Integer = 0 To Me.myAddressRangeList.Count - 1
                If Me.myAddressRangeList.Item(idx).Index = _Index Then
                    adr = Me.myAddressRangeList.Item(idx)
                    Exit For
                End If
            Next
            Return adr
        End Function
#End Region


    End Class


End Namespace
