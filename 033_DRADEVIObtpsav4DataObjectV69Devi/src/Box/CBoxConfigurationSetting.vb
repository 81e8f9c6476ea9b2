' Holds one pair of box counts, the current number and the maximum, both kept as text. Copy
' duplicates both values into a new instance, and Equals matches them exactly as strings.
Imports System
Imports System.Xml.Serialization

Namespace Box
    <XmlType(Namespace:="DataObjectV69.Device.Box")>
    Public Class CBoxConfigurationSetting
        'フィールド-------------------------------------------------------------------------------------
        Private myNumberOfBox As String
        ''' <summary>
        ''' Both counts are plain text, and nothing in this class checks them for digits or against
        ''' the documented 0 to 999 range.
        ''' </summary>
        Private myMaxNumberOfBox As String

        'プロパティ-------------------------------------------------------------------------------------
        ''' <summary>
        ''' ボックス数
        ''' </summary>
        ''' <value>0～999</value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NumberOfBox() As String
            Get
                Return Me.myNumberOfBox
            End Get
            Set(ByVal Value As String)
                Me.myNumberOfBox = Value
            End Set
        End Property

        ''' <summary>
        ''' 最大数ボックス数
        ''' </summary>
        ''' <value>0～999</value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MaxNumberOfBox() As String
            Get
                Return Me.myMaxNumberOfBox
            End Get
            Set(ByVal Value As String)
                Me.myMaxNumberOfBox = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Starting both counts as empty text rather than Nothing lets Equals call
            ' String.Equals on a fresh instance without a null check.
            Me.myNumberOfBox = ""
            Me.myMaxNumberOfBox = ""
        End Sub

        ''' <summary>
        ''' コピーを生成する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBoxConfigurationSetting
            Dim objCopy As New CBoxConfigurationSetting
            With objCopy
                .NumberOfBox = Me.NumberOfBox
                .MaxNumberOfBox = Me.MaxNumberOfBox
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' 等価比較関数
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBoxConfigurationSetting) As Boolean
            Dim objData As CBoxConfigurationSetting

            ' あらかじめキャストをしてしまう
            objData = objInfo

            ' The comparison is ordinal and case-sensitive, so "10" and "010" differ even though
            ' they are the same number. The objInfo argument must not be Nothing.
            If Not Me.NumberOfBox.Equals(objData.NumberOfBox) Then Return False
            If Not Me.MaxNumberOfBox.Equals(objData.MaxNumberOfBox) Then Return False

            objData = Nothing
            Return True
        End Function

    End Class
End Namespace
