' Holds one working-day setting: year and month as strings plus a collection of working-day
' entries. The constructor sets both strings to "" and creates the collection, so Copy and Equals
' can call into each member without checks. Copy assigns the strings and clones the collection.
' Equals compares year, month, then the collection, and returns False at the first mismatch.
Imports System.Xml.Serialization


Namespace AdminSetting.Permanent


    ''' <summary>
    ''' Weekly Timer> Working Day Setting用データクラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent")> _
    Public Class CWorkingDaySetting

#Region "Declarations"


        ''' <summary>
        ''' Year and Month are plain text, and nothing here checks them as numbers.
        ''' </summary>
        Private myYear As String

        Private myMonth As String

        Private myWorkingDaySettingList As Parameter.CWorkingDaySettingCollection

#End Region

#Region "公開プロパティ"
        ''' <summary>
        ''' Working Day>年に関する情報
        ''' </summary>
        Public Property Year() As String
            Get
                Return myYear
            End Get
            Set(ByVal value As String)
                myYear = value
            End Set
        End Property

        ''' <summary>
        ''' Working Day>月に関する情報
        ''' </summary>
        Public Property Month() As String
            Get
                Return myMonth
            End Get
            Set(ByVal value As String)
                myMonth = value
            End Set
        End Property

        ''' <summary>
        ''' Working Day単位の情報
        ''' </summary>
        Public Property WorkingDaySettingList() As Parameter.CWorkingDaySettingCollection
            Get
                Return myWorkingDaySettingList
            End Get
            Set(ByVal value As Parameter.CWorkingDaySettingCollection)
                myWorkingDaySettingList = value
            End Set
        End Property

#End Region

#Region "メソッド"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

            myYear = ""

            myMonth = ""

            ' The collection is created here because Copy and Equals call into it unguarded.
            myWorkingDaySettingList = New Parameter.CWorkingDaySettingCollection
        End Sub

        ''' <summary>
        ''' インスタンスの複製を生成する
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        Public Function Copy() As CWorkingDaySetting
            ' 戻り値を宣言 
            Dim objCopy As New CWorkingDaySetting

            With objCopy
                .Year = Me.Year
                .Month = Me.Month
                ' The collection is cloned, not shared, so entries changed on the copy stay on the
                ' copy.
                .WorkingDaySettingList = Me.WorkingDaySettingList.Copy

            End With

            '複製されたインスタンスを返す 
            Return objCopy
        End Function

        ''' <summary>
        ''' 指定された CWorkingDaySetting が、現在の CWorkingDaySetting と等しいかどうかを判断する 
        ''' </summary>
        ''' <param name="objInfo">現在インスタンスと比較するオブジェクト (CWorkingDaySetting)</param>
        ''' <returns>Compareするメンバがすべて等しければ、true が返される</returns>
        Public Function Equals(ByVal objInfo As CWorkingDaySetting) As Boolean
            ' objInfo must not be Nothing. Year and month are compared as text, ordinally, so "04"
            ' and "4" count as different months.
            With objInfo

                If Me.Year.Equals(.Year) = False Then Return False
                If Me.Month.Equals(.Month) = False Then Return False
                If Me.WorkingDaySettingList.Equals(.WorkingDaySettingList) = False Then Return False

            End With

            Return True

        End Function

#End Region


    End Class


End Namespace
