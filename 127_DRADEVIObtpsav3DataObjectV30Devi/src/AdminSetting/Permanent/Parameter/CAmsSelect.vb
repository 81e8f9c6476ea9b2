' Holds one AMS select value for the platen and one for the ADF, both as strings. The constructor
' sets both to "", so Equals can call String.Equals on them. Copy assigns both strings to a new
' instance, and Equals compares Platen then Adf.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter


    ''' <summary>
    ''' AMS Select（Platen/ADF）用データクラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CAmsSelect

#Region "Declarations"


        Private myPlaten As String

        Private myAdf As String

#End Region

#Region "公開プロパティ"

        Public Property Platen() As String
            Get
                Return myPlaten
            End Get
            Set(ByVal value As String)
                myPlaten = value
            End Set
        End Property

        Public Property Adf() As String
            Get
                Return myAdf
            End Get
            Set(ByVal value As String)
                myAdf = value
            End Set
        End Property

#End Region

#Region "メソッド"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Empty strings rather than Nothing keep Equals from throwing on a new instance.
            myPlaten = ""
            myAdf = ""
        End Sub

        ''' <summary>
        ''' インスタンスの複製を生成する
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        Public Function Copy() As CAmsSelect
            ' 戻り値を宣言 
            Dim objCopy As New CAmsSelect

            With objCopy
                .Platen = Me.Platen
                .Adf = Me.Adf
            End With

            '複製されたインスタンスを返す 
            Return objCopy
        End Function

        ''' <summary>
        ''' 指定された CAmsSelect が、現在の CAmsSelect と等しいかどうかを判断する 
        ''' </summary>
        ''' <param name="objInfo">現在インスタンスと比較するオブジェクト (CAmsSelect)</param>
        ''' <returns>Compareするメンバがすべて等しければ、true が返される</returns>
        Public Function Equals(ByVal objInfo As CAmsSelect) As Boolean
            ' objInfo must not be Nothing. The comparison is ordinal and case-sensitive, and a
            ' Platen mismatch returns False before Adf is checked.
            With objInfo

                If Me.Platen.Equals(.Platen) = False Then Return False
                If Me.Adf.Equals(.Adf) = False Then Return False

            End With

            Return True

        End Function

#End Region


    End Class


End Namespace
