' Holds one TSI entry, exposed as SetTsiInf, together with its own enable flag and
' unknown-destination setting, with Copy and Equals over these three values. The constructor sets
' Enable to "False", NotExistSpecifiedBox to "Print" and creates a new CTsiSetting. Copy and
' Equals can therefore call into every field on a fresh instance.
Namespace AdminSetting.Permanent
Public Class CTsiInf
    Dim myEnable As String '3.1.1 Added 2007/07/14   TSI機能<>管理情報を流用するため追加
    Dim myNotExistSpecifiedBox As String '3.1.1 Added 2007/07/31   管理情報の設定を分離した場合を考慮
    Dim myTsiSetting As Parameter.CTsiSetting


    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property

    Public Property NotExistSpecifiedBox() As String
        Get
            Return myNotExistSpecifiedBox
        End Get
        Set(ByVal Value As String)
            myNotExistSpecifiedBox = Value
        End Set
    End Property

    Public Property SetTsiInf() As Parameter.CTsiSetting
        Get
            Return myTsiSetting
        End Get
        Set(ByVal Value As Parameter.CTsiSetting)
            myTsiSetting = Value
        End Set
    End Property

    Public Sub New()

        myEnable = "False"
        myNotExistSpecifiedBox = "Print"
        myTsiSetting = New Parameter.CTsiSetting()

    End Sub

    Public Function Copy() As CTsiInf
        Dim obj As New CTsiInf

        With obj
            .Enable = Me.Enable
            .NotExistSpecifiedBox = Me.NotExistSpecifiedBox
            ' The CTsiSetting goes through its own Copy instead of being shared.
            .SetTsiInf = Me.SetTsiInf.Copy
        End With

        Return obj
    End Function


    Public Function Equals(ByVal objInfo As CTsiInf) As Boolean
        With objInfo
            If Not Me.Enable.Equals(.Enable) Then Return False
            If Not Me.NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox) Then Return False
            ' Compared last. Equals returns False at the first field that differs.
            If Not Me.SetTsiInf.Equals(.SetTsiInf) Then Return False
        End With

        Return True
    End Function


End Class
End Namespace
