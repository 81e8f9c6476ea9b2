Option Strict On
Option Explicit On

Namespace AdminSetting.Permanent.Parameter
''' <summary>
''' Key operation reset settings. Enable starts as the text "False", not "Off", and Time starts
''' empty. Neither is checked for format.
''' </summary>
Public Class CReset
#Region "Member Variable"
    Private myEnable As String = "False"
    Private myTime As String = ""
#End Region

#Region "Property Set/Get"
    ''' <summary>Key Operation Reset</summary>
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

    ''' <summary>Key Operation Reset Time</summary>
    ''' <value>String型の設定値</value>
    ''' <returns>String型の設定値</returns>
    Public Property Time() As String
        Get
            Return myTime
        End Get
        Set(ByVal Value As String)
            myTime = Value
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
    Public Function Copy() As CReset
        ' Field-by-field copy. A new property must be added here and in Equals as well.
        Dim rtn As New CReset

        With rtn
            .Enable = Enable
            .Time = Time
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
    Public Overloads Function Equals(ByVal objInfo As CReset) As Boolean
        ' objInfo and both properties of this instance must be non-null. Comparison is ordinal and
        ' case-sensitive, so "false" differs from "False".
        With objInfo
            If Not Enable.Equals(.Enable) Then Return False
            If Not Time.Equals(.Time) Then Return False
        End With

        Return True
    End Function
#End Region
End Class
End Namespace
