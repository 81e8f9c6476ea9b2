' Pairs an implement version with a protocol version as one XML-serializable entry of
' COpenAPISupportVersionList. Copy and Equals delegate to the two members' own Copy and Equals,
' and the constructor creates both members so those calls find them set.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace Version
<XmlType(Namespace := "DataObjectV53.Device.Version")> _
Public Class COpenAPISupportVersion


    Private myImplementVersion As CCommonImplementVersion
    Private myProtocolVersion As CCommonVersion

    ''' <summary>
    ''' ImplementVersionプロパティアクセサ
    ''' </summary>
    Public Property ImplementVersion() As CCommonImplementVersion
        Get
            Return myImplementVersion
        End Get

        Set(ByVal value As CCommonImplementVersion)
            myImplementVersion = value
        End Set

    End Property

    ''' <summary>
    ''' ProtocolVersionプロパティアクセサ
    ''' </summary>
    Public Property ProtocolVersion() As CCommonVersion
        Get
            Return myProtocolVersion
        End Get

        Set(ByVal value As CCommonVersion)
            myProtocolVersion = value
        End Set

    End Property


    ''' <summary>
	''' コンストラクタ
	''' </summary>
	Public Sub New()

        myImplementVersion = New CCommonImplementVersion()
        myProtocolVersion = New CCommonVersion()

    End Sub

    ''' <summary>
    ''' コピーメソッド
    ''' </summary>
    ''' <returns>コピーインスタンス</returns>
    Public Function Copy() As COpenAPISupportVersion

        ' The new record's freshly built members are replaced by copies of this instance's
        ' members.
        Dim record As New COpenAPISupportVersion

        With record

            .ImplementVersion = ImplementVersion.Copy()
            .ProtocolVersion = ProtocolVersion.Copy()


        End With

        Return record

    End Function

    ''' <summary>
    ''' インスタンス同士の比較メソッド
    ''' </summary>
    ''' <param name="objInfo">比較対象インスタンス</param>
    ''' <returns>True/False</returns>
	Public Overloads Function Equals(ByVal objInfo As COpenAPISupportVersion) As Boolean

		' Equality needs both members to match. objInfo must not be Nothing, and the list's Equals
		' calls this once for each position.
		If ImplementVersion.Equals(objInfo.ImplementVersion) = False Then
			Return False
		End If

        If ProtocolVersion.Equals(objInfo.ProtocolVersion) = False Then
            Return False
        End If


        Return True

	End Function

End Class
End Namespace
