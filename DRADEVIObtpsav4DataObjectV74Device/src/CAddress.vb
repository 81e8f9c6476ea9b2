' Groups the address-book parts into one object: the abbreviation, group and program-key
' collections, their three structure settings, the default address settings, the copy settings and
' the program-key page-name table. The constructor gives every part a new instance. Copy rebuilds
' each part through that part's own Copy. Equals compares the parts one by one in the same order,
' and both methods expect no part to have been set to Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address

''' <summary>
''' アドレス帳
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device")> _
Public Class CAddress
    ' Public
    '   定数宣言
    '   列挙定数宣言
    '   Dim(変数型) (Dim変数宣言)
    ' Private/Friend
    '   定数宣言
    '   Dim(変数型) (Dim変数宣言)
    '   列挙定数宣言

    Public Property AbbrCollection As CAbbrCollection
    Public Property GroupAbbrCollection As CGroupAbbrCollection
    Public Property ProgramKeyCollection As CProgramKeyCollection
    Public Property AbbrConfiguration As CAddressConfiguration
    Public Property GroupAbbrConfiguration As CAddressConfiguration
    Public Property ProgramKeyConfiguration As CAddressConfiguration
    Public Property DefulatAddressSetting As CDefulatAddressSetting
    Public Property CopyConfiguration As CCopyConfiguration
    ''' <summary>プログラムキーPageサイズ変更管理情報</summary>
    ''' <remarks></remarks>
    Public Property ProgramPageNameInf As Parameter.CProgramPageNameInf

#Region "Constructor"

    ''' <summary>
    ''' デフォルトのコンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        'アドレス帳(Abbrのリスト)
        Me.AbbrCollection = New CAbbrCollection

        'グループ(Group Abbrのリスト)
        Me.GroupAbbrCollection = New CGroupAbbrCollection

        'プログラムキー(プログラムキーのリスト)
        Me.ProgramKeyCollection = New CProgramKeyCollection

        '宛先構造情報(Abbr用)
        Me.AbbrConfiguration = New CAddressConfiguration

        '宛先構造情報(Group用)
        Me.GroupAbbrConfiguration = New CAddressConfiguration

        '宛先構造情報(Program key用)
        Me.ProgramKeyConfiguration = New CAddressConfiguration

        'アドレス設定パラメータセット
        Me.DefulatAddressSetting = New CDefulatAddressSetting

        'コピーファンクション設定セット
        Me.CopyConfiguration = New CCopyConfiguration

        'プログラムキーPageサイズ変更管理テーブル
        Me.ProgramPageNameInf = New Parameter.CProgramPageNameInf

    End Sub

#End Region

#Region "方法"

#Region "Copy"
    ''' <summary>コピーします</summary>
    ''' <remarks></remarks>
    Public Function Copy() As CAddress
        ' The parts made by the new instance's constructor are each replaced below by a copy of
        ' the matching part from this instance.
        Dim objInfo As New CAddress
        objInfo.AbbrCollection = Me.AbbrCollection.Copy
        objInfo.GroupAbbrCollection = Me.GroupAbbrCollection.Copy()
        objInfo.ProgramKeyCollection = Me.ProgramKeyCollection.Copy()
        objInfo.AbbrConfiguration = Me.AbbrConfiguration.Copy()
        objInfo.GroupAbbrConfiguration = Me.GroupAbbrConfiguration.Copy()
        objInfo.ProgramKeyConfiguration = Me.ProgramKeyConfiguration.Copy
        objInfo.DefulatAddressSetting = Me.DefulatAddressSetting.Copy()
        objInfo.CopyConfiguration = Me.CopyConfiguration.Copy
        objInfo.ProgramPageNameInf = Me.ProgramPageNameInf.Copy
        Return objInfo
    End Function
#End Region

#Region "Equals"
    ''' <summary>同等であるかを返します</summary>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CAddress) As Boolean
        Dim objResult As Boolean
        ' objInfo must not be Nothing, since the first member access through With would throw. The
        ' chain stops at the first part whose Equals returns False, and True needs all nine parts
        ' to match.
        With objInfo
            If Me.AbbrCollection.Equals(.AbbrCollection) = False Then
                objResult = False
            ElseIf Me.GroupAbbrCollection.Equals(.GroupAbbrCollection) = False Then
                objResult = False
            ElseIf Me.ProgramKeyCollection.Equals(.ProgramKeyCollection) = False Then
                objResult = False
            ElseIf Me.AbbrConfiguration.Equals(.AbbrConfiguration) = False Then
                objResult = False
            ElseIf Me.GroupAbbrConfiguration.Equals(.GroupAbbrConfiguration) = False Then
                objResult = False
            ElseIf Me.ProgramKeyConfiguration.Equals(.ProgramKeyConfiguration) = False Then
                objResult = False
            ElseIf Me.DefulatAddressSetting.Equals(.DefulatAddressSetting) = False Then
                objResult = False
            ElseIf Me.CopyConfiguration.Equals(.CopyConfiguration) = False Then
                objResult = False
            ElseIf Me.ProgramPageNameInf.Equals(.ProgramPageNameInf) = False Then
                objResult = False
            Else
                objResult = True
            End If
        End With
        Return objResult
    End Function
#End Region

#End Region

End Class
