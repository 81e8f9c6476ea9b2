Option Strict On
Option Explicit On

Namespace AdminSetting.Permanent.Parameter
''' <summary>
''' Resend settings. Enable starts as the text "False", not "Off", and KeepTime starts empty. Both
''' are plain strings with no format check.
''' </summary>
Public Class CResend
#Region "Member Variable"
    Private myEnable As String = "False"
    Private myKeepTime As String = ""
#End Region

#Region "Property Set/Get"
    ''' <summary>Resend Enable</summary>
    ''' <value>String型の設定値</value>
    ''' <returns>String型の設定値</returns>
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property

    ''' <summary>Resend KeepTime</summary>
    ''' <value>String型の設定値</value>
    ''' <returns>String型の設定値</returns>
    Public Property KeepTime() As String
        Get
            Return myKeepTime
        End Get
        Set(ByVal Value As String)
            myKeepTime = Value
        End Set
    End Property
#End Region

#Region " Method "
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 自身のコピーを作成する
    ''' </summary>
    ''' 
    ''' <returns>コピーされたインスタンス</returns>
    ''' -----------------------------------------------------------------------------
    Public Function Copy() As CResend
        ' Field-by-field copy. A new property must be added here and in Equals as well.
        Dim rtn As New CResend

        With rtn
            .Enable = Enable
            .KeepTime = KeepTime
        End With

        Return rtn
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' プロパティの値を評価し、一致している場合trueが返る
    ''' </summary>
    ''' <param name="objInfo">比較対象のオブジェクト</param>
    ''' 
    ''' <returns>"objInfo"と一致するか</returns>
    ''' -----------------------------------------------------------------------------
    Public Overloads Function Equals(ByVal objInfo As CResend) As Boolean
        ' objInfo and both properties of this instance must be non-null. Comparison is ordinal and
        ' case-sensitive, so "false" differs from "False".
        With objInfo
            If Not Enable.Equals(.Enable) Then Return False
            If Not KeepTime.Equals(.KeepTime) Then Return False
        End With

        Return True
    End Function
#End Region
End Class
End Namespace
