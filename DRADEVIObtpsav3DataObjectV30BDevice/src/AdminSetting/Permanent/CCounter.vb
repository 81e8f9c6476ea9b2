' Wraps one size-counter setting collection as a serializable object. Copy and Equals each hand
' the work straight to the collection's own Copy and Equals, so the copying and comparison rules
' live in that collection type.
Imports System.Xml.Serialization

' V4機種のAdminSetting Permanentをあつかうクラス
Namespace AdminSetting.Permanent
    <XmlTypeAttribute(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent")> _
    Public Class CCounter

        ''' <summary>
        ''' サイズカウンター設定リストを保持するプロパティ
        ''' </summary>
        Private mySizeCounterSettingList As New Parameter.CSizeCounterSettingCollection
        ''' <summary>
        ''' The collection is created at construction, so it is non-Nothing unless a caller assigns
        ''' Nothing. Both Copy and Equals call members on it without a check and would throw in that
        ''' case.
        ''' </summary>
        Public Property SizeCounterSettingList() As Parameter.CSizeCounterSettingCollection
            Get
                Return mySizeCounterSettingList
            End Get
            Set(ByVal Value As Parameter.CSizeCounterSettingCollection)
                mySizeCounterSettingList = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタメソッドです
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' オブジェクトのコピーを返すメソッドです
        ''' </summary>
        ''' <returns>CCounter</returns>
        Public Function Copy() As CCounter
            Dim v As CCounter = New CCounter()
            With v
                .SizeCounterSettingList = SizeCounterSettingList.Copy()
            End With
            Return v
        End Function

        ''' <summary>
        ''' オブジェクトに含まれる値をもとに等価性を調査するメソッドです
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>bool</returns>
        Public Function Equals(ByVal objInfo As CCounter) As Boolean
            With objInfo
                ' objInfo must not be Nothing. The result is exactly the collection's own Equals
                ' result.
                If Not (Me.SizeCounterSettingList.Equals(.SizeCounterSettingList)) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
