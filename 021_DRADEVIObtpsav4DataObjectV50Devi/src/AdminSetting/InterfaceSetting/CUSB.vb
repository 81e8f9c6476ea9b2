' Keeps three string settings for one USB interface entry and is marked for XML serialization.
' Copy and Equals follow the same field order: Copy moves the three values into a new instance,
' and Equals compares them as exact text, so a fresh copy compares equal to its source.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    '/// <summary>
    '/// <para>USB クラス定義</para>
    '/// <para>テーブルオブジェクト</para>
    '/// <para>作成日 2006/07/20</para>
    '/// </summary>
    <XmlType(Namespace:="DataObjectV50.Device.AdminSetting.InterfaceSetting")> _
    Public Class CUSB

#Region "Constructors"

        '/// <summary>
        '/// コンストラクタ
        '/// </summary>
        Public Sub New()

            ' Empty strings rather than Nothing let Equals run on a new instance.
            myEnable = ""
            myVersion = ""
            myTimeOut = ""

        End Sub

#End Region


#Region "properties"

        '/// <summary>
        '/// プロパティー(Enable)
        '/// </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Private myEnable As String

        '/// <summary>
        '/// プロパティー(Version)
        '/// </summary>
        Public Property Version() As String
            Get
                Return myVersion
            End Get
            Set(ByVal Value As String)
                myVersion = Value
            End Set
        End Property
        ''' <summary>
        ''' Kept as text, so Equals treats "2.0" and "2" as different.
        ''' </summary>
        Private myVersion As String

        '/// <summary>
        '/// プロパティー(TimeOut)
        '/// </summary>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property
        Private myTimeOut As String

#End Region


#Region "public function"


        ''' <summary>
        ''' Sharing immutable string references still yields an independent copy.
        ''' </summary>
        Public Overloads Function Copy() As CUSB
            Dim myCopyInstance As CUSB

            myCopyInstance = New CUSB()
            With myCopyInstance
                ' テーブルから取得した順に設定してください
                .Enable = Enable
                .Version = Version
                .TimeOut = TimeOut

            End With
            Return myCopyInstance
        End Function


        ''' <summary>
        ''' Ordinal, case-sensitive comparison in field order; the first mismatch returns False.
        ''' objInfo and this side's fields must be non-Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CUSB) As Boolean
            With objInfo
                ' テーブルから取得した順に設定してください
                If Enable.Equals(.Enable) = False Then Return False
                If Version.Equals(.Version) = False Then Return False
                If TimeOut.Equals(.TimeOut) = False Then Return False

                Return True
            End With
        End Function

#End Region

    End Class
End Namespace
