' Keeps four string settings for one parallel interface entry and is marked for XML serialization;
' no value is parsed or checked, so all of them stay as raw text. Copy and Equals work as a pair:
' Equals on a fresh Copy returns True until either side is changed.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    '/// <summary>
    '/// <para>Parallel クラス定義</para>
    '/// <para>テーブルオブジェクト</para>
    '/// <para>作成日 2006/07/20</para>
    '/// </summary>
    <XmlType(Namespace:="DataObjectV50.Device.AdminSetting.InterfaceSetting")> _
    Public Class CParallel

#Region "Constructors"

        '/// <summary>
        '/// コンストラクタ
        '/// </summary>
        Public Sub New()
            ' Empty strings rather than Nothing let Equals run on a new instance without a null
            ' reference.
            myEnable = ""
            myMode = ""
            myProductID = ""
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
        ''' <summary>
        ''' Stored as plain text, so Equals treats "1" and "01" as different values.
        ''' </summary>
        Private myEnable As String

        '/// <summary>
        '/// プロパティー(Mode)
        '/// </summary>
        Public Property Mode() As String
            Get
                Return myMode
            End Get
            Set(ByVal Value As String)
                myMode = Value
            End Set
        End Property
        Private myMode As String

        '/// <summary>
        '/// プロパティー(ProductID)
        '/// </summary>
        Public Property ProductID() As String
            Get
                Return myProductID
            End Get
            Set(ByVal Value As String)
                myProductID = Value
            End Set
        End Property
        Private myProductID As String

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
        ''' <summary>
        ''' Also text: "30" and "30 " differ under Equals, because no trimming or parsing takes
        ''' place.
        ''' </summary>
        Private myTimeOut As String

#End Region


#Region "public function"


        ''' <summary>
        ''' Strings are immutable, so passing the four references on still makes an independent
        ''' copy.
        ''' </summary>
        Public Overloads Function Copy() As CParallel
            Dim myCopyInstance As CParallel

            myCopyInstance = New CParallel()
            With myCopyInstance
                ' テーブルから取得した順に設定してください
                .Enable = Enable
                .Mode = Mode
                .ProductID = ProductID
                .TimeOut = TimeOut

            End With
            Return myCopyInstance
        End Function


        ''' <summary>
        ''' Uses ordinal, case-sensitive String.Equals in the same field order as Copy; the first
        ''' mismatch returns False. objInfo and every field on this side must be non-Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CParallel) As Boolean
            With objInfo
                ' テーブルから取得した順に設定してください
                If Enable.Equals(.Enable) = False Then Return False
                If Mode.Equals(.Mode) = False Then Return False
                If ProductID.Equals(.ProductID) = False Then Return False
                If TimeOut.Equals(.TimeOut) = False Then Return False

                Return True
            End With
        End Function

#End Region

    End Class
End Namespace
