' One WINS server entry with Index, Priority and IpAddress kept as strings, all starting as "".
' Copy makes a field-for-field duplicate and Equals compares the three strings ordinally.
' CWinsServerList uses both to copy and compare whole lists, and its lookups match on Index and
' Priority.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30B

Namespace AdminSetting.Network.Parameter
    <XmlTypeAttribute(Namespace:="DataObjectV30B.Device.AdminSetting.Network.Parameter")> _
    Public Class CWinsServer

        ''' <summary>
        ''' Indexを保持するプロパティ
        ''' </summary>
        Private myIndex As String = ""
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        ''' <summary>
        ''' Priorityを保持するプロパティ
        ''' </summary>
        Private myPriority As String = ""
        Public Property Priority() As String
            Get
                Return myPriority
            End Get
            Set(ByVal Value As String)
                myPriority = Value
            End Set
        End Property

        ''' <summary>
        ''' IpAddressを保持するプロパティ
        ''' </summary>
        Private myIpAddress As String = ""
        Public Property IpAddress() As String
            Get
                Return myIpAddress
            End Get
            Set(ByVal Value As String)
                myIpAddress = Value
            End Set
        End Property

        ''' <summary>
        ''' オブジェクトのコピーを返すメソッドです
        ''' </summary>
        ''' <returns>CWinsServer</returns>
        Public Function Copy() As CWinsServer

            Dim v As CWinsServer = New CWinsServer()
            With v
                .Index = Index
                .Priority = Priority
                .IpAddress = IpAddress
            End With
            Return v

        End Function

        ''' <summary>
        ''' オブジェクトに含まれる値をもとに等価性を調査するメソッドです
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>bool</returns>
        Public Function Equals(ByVal objInfo As CWinsServer) As Boolean

            ' objInfo and these fields must not be Nothing, and the check stops at the first
            ' differing field. Being a typed overload rather than an override of Object.Equals, it
            ' is not used by IndexOf, Contains or Remove on the list.
            With objInfo
                If Not (Me.Index.Equals(.Index)) Then Return False 'Index
                If Not (Me.Priority.Equals(.Priority)) Then Return False 'Priority
                If Not (Me.IpAddress.Equals(.IpAddress)) Then Return False 'IpAddress
            End With

            Return True

        End Function

        ''' <summary>
        ''' Priority strings GetItemByPriority can match; for example,
        ''' GetItemByPriority(Priority_Primary) returns the first entry whose Priority is exactly
        ''' "Primary". The Priority property itself accepts any text.
        ''' </summary>
        Public Const Priority_Primary As String = "Primary"
        Public Const Priority_Secondary As String = "Secondary"

    End Class
End Namespace
