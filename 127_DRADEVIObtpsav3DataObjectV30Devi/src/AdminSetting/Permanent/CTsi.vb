' Holds the TSI settings: an enable flag kept as text, a box-id string and a CTsiCollection. The
' constructor fills all three, so Copy and Equals can call into each without checks. Copy assigns
' the two strings and clones the collection through its own Copy. Equals compares Enable,
' NotExistSpecifiedBox and TsiList in that order, returning False at the first difference.
Imports System.Xml.Serialization


Namespace AdminSetting.Permanent

    ''' <summary>
    ''' Administrator Mode>Copy+Scan+Fax>TSI（Registered Terminal Information>Security Information>Fax Transmission）  用データクラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent")> _
    Public Class CTsi


#Region "Declarations"
        Private myEnable As String
        Private myNotExistSpecifiedBox As String
        Private myTsiList As Parameter.CTsiCollection

#End Region


#Region "公開プロパティ"

        ''' <summary>
        ''' PSLibでEnableの設定が含まれていたので・・・
        ''' </summary>
        ''' <remarks>facsimileNetworkにPersistenceがある暫定対応（20070820時点）</remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' TSIにTSIの情報を持たないBOXの保存が行われていた状態で指定のBOXが存在しない場合対象BOXIDの表示
        ''' </summary>
        Public Property NotExistSpecifiedBox() As String
            Get
                Return myNotExistSpecifiedBox
            End Get
            Set(ByVal Value As String)
                myNotExistSpecifiedBox = Value
            End Set
        End Property

        Public Property TsiList() As Parameter.CTsiCollection
            Get
                Return myTsiList
            End Get
            Set(ByVal Value As Parameter.CTsiCollection)
                myTsiList = Value
            End Set
        End Property


#End Region

#Region "メソッド"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' The field is a string, so the Boolean False is stored as the text "False".
            myEnable = False
            myNotExistSpecifiedBox = ""
            ' The collection is created here because Copy and Equals call into it unguarded.
            myTsiList = New Parameter.CTsiCollection
        End Sub

        ''' <summary>
        ''' インスタンスの複製を生成する
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        Public Function Copy() As CTsi
            ' 戻り値を宣言 
            Dim objCopy As New CTsi

            With objCopy
                .Enable = Me.Enable
                .NotExistSpecifiedBox = Me.NotExistSpecifiedBox
                ' The list is cloned, not shared, so entries added to the copy do not appear in
                ' this instance.
                .TsiList = Me.TsiList.Copy
            End With

            '複製されたインスタンスを返す 
            Return objCopy
        End Function

        ''' <summary>
        ''' 指定された CTsi が、現在の CTsi と等しいかどうかを判断する 
        ''' </summary>
        ''' <param name="objInfo">現在インスタンスと比較するオブジェクト (CTsi)</param>
        ''' <returns>Compareするメンバがすべて等しければ、true が返される</returns>
        Public Function Equals(ByVal objInfo As CTsi) As Boolean
            ' objInfo must not be Nothing. Enable is compared as text, so "False" and "false"
            ' count as different.
            With objInfo

                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox) = False Then Return False
                If Me.TsiList.Equals(.TsiList) = False Then Return False

            End With

            Return True

        End Function

#End Region

    End Class


End Namespace
