' Holds a registered file stamp list. The constructor creates the list object, and Copy gives a
' new instance the list's own Copy result. Equals returns whatever the list's Equals reports, so
' both results depend on the list type.
Namespace AdminSetting.Permanent
Public Class CFileListStamp

    '------------------------------------------------------------------------------------------------
    'メソッド名     : CFileListStamp
    '機能/目的      : コンストラクタ
    '------------------------------------------------------------------------------------------------
    Public Sub New()
        ' Created here so that Copy and Equals never meet a Nothing list on a fresh instance; only
        ' assigning Nothing through RegistFileStampList can bring that about.
        Me.myRegistFileStampList = New Parameter.CRegistFileStampList()
    End Sub

#Region "Member Variables"

    Private myRegistFileStampList As Parameter.CRegistFileStampList

#End Region


#Region "Public Properties"

    Public Property RegistFileStampList() As Parameter.CRegistFileStampList
        Get
            Return Me.myRegistFileStampList
        End Get
        Set(ByVal Value As Parameter.CRegistFileStampList)
            Me.myRegistFileStampList = Value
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
    '戻り値         : CFileListStamp クローン
    '------------------------------------------------------------------------------------------------

    Public Function Copy() As CFileListStamp
        Dim _NewObj As CFileListStamp = New CFileListStamp()

        ' The list built by the new object's constructor is discarded and replaced by the copy of
        ' Me's list.
        _NewObj.RegistFileStampList = Me.RegistFileStampList.Copy()
        Return _NewObj
    End Function

    '------------------------------------------------------------------------------------------------
    'メソッド名     : Equals(CFileListStamp)
    '機能/目的      : 値の比較
    '               : 
    '引数　　　　　 : CFileListStamp 比較対象
    '               : 
    '戻り値         : True  等しい
    '                 false 等しくない
    '------------------------------------------------------------------------------------------------
    Public Overloads Function Equals(ByVal objInfo As CFileListStamp) As Boolean
        ' objInfo must not be Nothing. As an Overloads with a typed parameter, this runs only for
        ' a CFileListStamp-typed argument; a call through an Object reference reaches
        ' Object.Equals.
        Dim _objInfo As CFileListStamp = objInfo


        If Not Me.RegistFileStampList.Equals(_objInfo.RegistFileStampList) Then Return False

        _objInfo = Nothing
        Return True
    End Function

#End Region

End Class
End Namespace
