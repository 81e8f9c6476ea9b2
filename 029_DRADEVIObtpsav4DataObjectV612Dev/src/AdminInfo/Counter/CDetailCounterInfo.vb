' Groups two counter lists for a device: a list keyed by paper size and a list keyed by image
' mode. The constructor creates both lists, so a new instance never holds Nothing for either. Copy
' and Equals pass the work on to the lists' own Copy and Equals methods. What counts as a copy or
' as equal therefore depends on those list types.
Namespace AdminInfo.Counter

    ''' <summary>
    ''' Puts the serialized type in the XML namespace given. The XML serializer uses that namespace
    ''' when it writes and reads this class.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV612.Device.AdminInfo.Counter")> _
    Public Class CDetailCounterInfo

#Region "フィールド"

        ''' <summary>
        ''' 用紙サイズカウンタリスト
        ''' </summary>
        Private myBySizeCounterInfoList As Parameter.CBySizeCounterInfoList

        ''' <summary>
        ''' 「画像モードカウンタリスト」
        ''' </summary>
        ''' <remarks></remarks>
        Private myModeCounterInfoList As Parameter.CModeCounterInfoList

#End Region

#Region "プロパティ"

        ''' <summary>
        ''' 用紙サイズカウンタリストを取得/設定する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BySizeCounterInfoList() As Parameter.CBySizeCounterInfoList
            Get
                Return myBySizeCounterInfoList
            End Get
            Set(ByVal value As Parameter.CBySizeCounterInfoList)
                ' The list reference is stored as given, so the caller and this object share it.
                ' Copy and Equals call methods on it and expect it not to be Nothing.
                myBySizeCounterInfoList = value
            End Set
        End Property

        ''' <summary>
        ''' 「画像モードカウンタリスト」を取得、設定する。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ModeCounterInfoList() As Parameter.CModeCounterInfoList
            Get
                Return myModeCounterInfoList
            End Get
            Set(ByVal value As Parameter.CModeCounterInfoList)
                ' Like the by-size list, the mode list is shared by reference with whoever
                ' assigned it.
                myModeCounterInfoList = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Both lists are created empty here, so Copy and Equals can call into them on a new
            ' instance.
            myBySizeCounterInfoList = New Parameter.CBySizeCounterInfoList
            myModeCounterInfoList = New Parameter.CModeCounterInfoList

        End Sub

#End Region

#Region "インスタンスメソッド"

        ''' <summary>
        ''' コピーを作成する
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDetailCounterInfo
            Dim objCopy As New CDetailCounterInfo
            With objCopy
                ' Each list's own Copy builds the lists for the copy, so the copy does not hold
                ' the original's list references.
                .BySizeCounterInfoList = Me.BySizeCounterInfoList.Copy
                .ModeCounterInfoList = Me.ModeCounterInfoList.Copy
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' 同値比較する
        ''' </summary>
        ''' <param name="objInfo">比較用パラメータ</param>
        ''' <returns>true:同値, false:非同値</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDetailCounterInfo) As Boolean
            ' objInfo must not be Nothing; reading its lists would throw NullReferenceException.
            With objInfo

                ' The by-size list is compared first. A mismatch returns False without comparing
                ' the mode lists.
                If Me.BySizeCounterInfoList.Equals(.BySizeCounterInfoList) = False Then Return False

                If Me.ModeCounterInfoList.Equals(.ModeCounterInfoList) = False Then Return False

            End With
            ' Reached only when both lists' Equals report a match.
            Return True
        End Function

#End Region

    End Class

End Namespace
