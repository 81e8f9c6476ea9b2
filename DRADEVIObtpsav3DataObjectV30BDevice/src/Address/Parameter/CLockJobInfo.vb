' Holds a lock-job ID and its password as strings for XmlSerializer under the given namespace,
' plus helpers to clone, compare and reset them. The field initializers set both to empty strings,
' and SetDefault restores exactly those, so both places must change together.
Option Strict On
Option Explicit On

Namespace Address.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CLockJobInfo

        ''' <summary>ロックジョブID</summary>
        Private myLockJobID As String = ""

        ''' <summary>ロックジョブパスワード</summary>
        Private myLockPassword As String = ""

        ''' <summary>ロックジョブID</summary>
        Public Property LockJobID() As String
            Get
                Return myLockJobID
            End Get
            Set(ByVal value As String)
                myLockJobID = value
            End Set
        End Property

        ''' <summary>ロックジョブパスワード</summary>
        Public Property LockPassword() As String
            Get
                Return myLockPassword
            End Get
            Set(ByVal value As String)
                myLockPassword = value
            End Set
        End Property

        ''' <summary>
        ''' クラスの初期化を行う
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 自クラスの内容をコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CLockJobInfo
            ' New gives empty strings, then both values are overwritten from this instance. Later
            ' edits to the returned object leave this one unchanged.
            Dim lockJobInfo As New CLockJobInfo
            With lockJobInfo
                .LockJobID = Me.LockJobID
                .LockPassword = Me.LockPassword
            End With
            Return lockJobInfo
        End Function


        ''' <summary>
        ''' 自クラスの内容を比較
        ''' </summary>
        ''' <param name="objInfo">[IN]比較対象のオブジェクト</param>
        ''' <returns>比較結果(True:等しい、False:等しくない)</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CLockJobInfo) As Boolean
            With objInfo
                ' The ID is compared before the password using ordinal, case-sensitive
                ' String.Equals. objInfo must not be Nothing, and an ID that differs only in
                ' letter case counts as different.
                If Not Me.LockJobID.Equals(.LockJobID) Then Return False
                If Not Me.LockPassword.Equals(.LockPassword) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' デフォルト状態へ変更する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' CJobInfo.SetDefault relies on this method resetting the existing object rather than
            ' replacing it.
            myLockJobID = ""
            myLockPassword = ""
        End Sub

    End Class
End Namespace
