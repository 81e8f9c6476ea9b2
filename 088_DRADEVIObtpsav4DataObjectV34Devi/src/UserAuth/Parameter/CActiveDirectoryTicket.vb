' Holds the Active Directory ticket reuse time as one text field, empty by default. Copy
' duplicates that text into a new object, and Equals compares it with this object's value.
Namespace UserAuth.Parameter
    ''' <summary>
    ''' Active Directoryチケット再利用時間クラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="ActiveDirectoryTicket")> _
    Public Class CActiveDirectoryTicket

        ' チケットの再利用時間
        Dim myReusableTime As String = ""

        ''' <summary>
        ''' チケットの再利用時間を取得する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ReusableTime() As String
            Get
                ' Kept as text with no parsing or range check, so a number's unit and range are up
                ' to the caller.
                Return myReusableTime
            End Get
            Set(ByVal value As String)
                myReusableTime = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' 複製を作成する．
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CActiveDirectoryTicket
            Dim objInfo As New CActiveDirectoryTicket
            With objInfo
                ' The copy holds the same immutable string, so later changes to either object stay
                ' separate.
                .ReusableTime = Me.ReusableTime
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較する.
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryTicket) As Boolean
            With objInfo
                ' objInfo must not be Nothing; the comparison is ordinal, so "10" and "010" count
                ' as different values.
                If Not Me.ReusableTime.Equals(.ReusableTime) Then Return False
            End With

            Return True
        End Function

    End Class

End Namespace
