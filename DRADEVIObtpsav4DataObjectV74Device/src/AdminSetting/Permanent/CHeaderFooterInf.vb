' Holds the header/footer stamp list. The constructor creates the list object, and Copy gives a
' new instance the list's own Copy result. Equals returns whatever the list's Equals reports, so
' both results depend entirely on the list type.
Namespace AdminSetting.Permanent
Public Class CHeaderFooterInf

    '------------------------------------------------------------------------------------------------
    'メソッド名     : CHeaderFooterInf
    '機能/目的      : コンストラクタ
    '------------------------------------------------------------------------------------------------
    Public Sub New()
        ' Created here so that Copy and Equals never meet a Nothing list on a fresh instance; only
        ' assigning Nothing through HeaderFooterStampList can bring that about.
        Me.myHeaderFooterStampList = New Parameter.CHeaderFooterStampList()
    End Sub

#Region "Member Variables"

    Private myHeaderFooterStampList As Parameter.CHeaderFooterStampList

#End Region


#Region "Public Properties"

    Public Property HeaderFooterStampList() As Parameter.CHeaderFooterStampList
        Get
            Return Me.myHeaderFooterStampList
        End Get
        Set(ByVal Value As Parameter.CHeaderFooterStampList)
            Me.myHeaderFooterStampList = Value
        End Set
    End Property

#End Region


#Region "Public Function"

    '------------------------------------------------------------------------------------------------
    'メソッド名     : Copy()
    '機能/目的      : オブジェクトの複製を作成する。
    '               : 
    '引数　　　　　 : なし
    '               : 
    '戻り値         : CHeaderFooterInf クローン
    '------------------------------------------------------------------------------------------------

    Public Function Copy() As CHeaderFooterInf
        Dim _NewObj As CHeaderFooterInf = New CHeaderFooterInf()

        ' The list built by the new object's constructor is discarded in favour of the copy of
        ' Me's list.
        _NewObj.HeaderFooterStampList = Me.HeaderFooterStampList.Copy()
        Return _NewObj
    End Function

    '------------------------------------------------------------------------------------------------
    'メソッド名     : Equals(CHeaderFooterInf)
    '機能/目的      : 値の比較
    '               : 
    '引数　　　　　 : CHeaderFooterInf 比較対象
    '               : 
    '戻り値         : True  等しい
    '                 false 等しくない
    '------------------------------------------------------------------------------------------------
    Public Overloads Function Equals(ByVal objInfo As CHeaderFooterInf) As Boolean
        ' objInfo must not be Nothing. As an Overloads with a typed parameter, this runs only for
        ' a CHeaderFooterInf-typed argument; a call through an Object reference reaches
        ' Object.Equals.
        Dim _objInfo As CHeaderFooterInf = objInfo


        If Not Me.HeaderFooterStampList.Equals(_objInfo.HeaderFooterStampList) Then Return False

        _objInfo = Nothing
        Return True
    End Function

#End Region

End Class
End Namespace
