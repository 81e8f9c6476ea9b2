' Holds one TSI entry's settings: an Enable text flag, the action to take when the specified box
' does not exist, and a CTsiSetting exposed through the SetTsiInf property. The constructor gives
' all three fields non-Nothing defaults, which Copy and Equals rely on. Copy duplicates the
' CTsiSetting through its own Copy. Equals compares the three members in order and stops at the
' first difference.
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

''' <summary>TSI設定系パラメータ</summary>
  Public Class CTsiInf

#Region "Field"
    Private myEnable As String
    ''' <summary>指定された宛先のボックスが登録されていない場合</summary>
    Private myNotExistSpecifiedBox As String
    ''' <summary>TSI設定詳細情報</summary>
    Private myTsiSetting As CTsiSetting
#End Region

#Region "Property"
    ''' <summary>TSI設定</summary>
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal value As String)
            myEnable = value
        End Set
    End Property
    ''' <summary>受信時の処理（指定された宛先のボックスが登録されていない場合）</summary>
    Public Property NotExistSpecifiedBox() As String
        Get
            Return myNotExistSpecifiedBox
        End Get
        Set(ByVal value As String)
            myNotExistSpecifiedBox = value
        End Set
    End Property

    ''' <summary>TSI設定から引く情報</summary>
    Public Property SetTsiInf() As CTsiSetting
        Get
            Return myTsiSetting
        End Get
        Set(ByVal value As CTsiSetting)
            myTsiSetting = value
        End Set
    End Property

#End Region

#Region "Constructor"
    Public Sub New()
        ' Stores CStr(False), "False", as text through the property.
        Enable = CStr(False)
        ' Defaults the missing-box action to "Print".
        myNotExistSpecifiedBox = "Print"
        myTsiSetting = New CTsiSetting
    End Sub
#End Region

#Region "Methods"
    Public Function Copy() As CTsiInf
        Dim obj As New CTsiInf
        With obj
            .Enable = Me.Enable
            .NotExistSpecifiedBox = Me.NotExistSpecifiedBox
            ' The CTsiSetting is duplicated through its own Copy, so it must not be Nothing.
            .SetTsiInf = Me.SetTsiInf.Copy
        End With
        Return obj
    End Function

    ''' <summary>
    ''' 同値判定を実施します。
    ''' </summary>
    ''' <param name="objInfo">比較対象のインスタンス</param>
    ''' <returns> 同じ内容を保持している場合にTrueを返します。</returns>
    '''<remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CTsiInf) As Boolean
        ' A Nothing argument throws NullReferenceException. The strings compare case-sensitively,
        ' and the CTsiSetting uses its own Equals.
        With objInfo
            If Not Me.Enable.Equals(.Enable) Then Return False
            If Not Me.NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox) Then Return False
            If Not Me.SetTsiInf.Equals(.SetTsiInf) Then Return False
        End With
        Return True
    End Function

#End Region


End Class
End Namespace
