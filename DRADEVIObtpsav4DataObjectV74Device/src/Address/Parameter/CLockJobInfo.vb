' Holds the job ID and password of a job lock as strings, both empty by default. CJobInfo keeps
' one in LockJobInfo and calls its Copy, Equals and SetDefault.
Option Strict On

Imports System.Text
Imports System.Xml.Serialization

Namespace Address.Parameter

    <XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CLockJobInfo

        ''' <summary>
        ''' The ID is kept as text, so no numeric range or format is checked. Any string that is set
        ''' is serialized and compared exactly as given.
        ''' </summary>
        Private myLockJobID As String
        Private myLockPassword As String

        ''' <summary>
        ''' [ Optional ] ジョブID
        ''' 内部的には System.String
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LockJobID() As String
            Get
                Return Me.myLockJobID
            End Get
            Set(ByVal Value As String)
                Me.myLockJobID = Value
            End Set
        End Property


        ''' <summary>
        ''' [ Optional ] パスワード
        ''' 内部的には System.String
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LockPassword() As String
            Get
                Return Me.myLockPassword
            End Get
            Set(ByVal Value As String)
                Me.myLockPassword = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Starting from empty strings lets Equals call String.Equals on these fields without a
            ' null check.
            Me.myLockJobID = ""
            Me.myLockPassword = ""
        End Sub

        ''' <summary>
        ''' インスタンスのコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CLockJobInfo
            Dim objLockJobInfo As New CLockJobInfo()

            ' Each field is an immutable string, so the copy and the source stay independent.
            With objLockJobInfo
                .LockJobID = Me.LockJobID
                .LockPassword = Me.LockPassword
            End With

            Return objLockJobInfo
        End Function

        ''' <summary>
        ''' 同じ内容かチェック
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CLockJobInfo) As Boolean
            With objInfo
                ' Ordinal, case-sensitive comparison that returns False at the first differing
                ' field. Passing Nothing as objInfo throws.
                If Not Me.LockJobID.Equals(.LockJobID) Then Return False
                If Not Me.LockPassword.Equals(.LockPassword) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' デフォルト設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Sub SetDefault()
            ' Writes the constructor's values again, so after a reset Equals against a new
            ' instance returns True.
            Me.myLockJobID = ""
            Me.myLockPassword = ""
        End Sub
    End Class

End Namespace
