' Holds two detail counter lists, one by paper size and one by mode, each created empty at
' construction. Copy asks each list for its own Copy. Equals checks the by-size list first, then
' the mode list, using each list type's Equals. Both properties return the live lists, so changes
' made through them modify this object.
Namespace AdminInfo.Counter
    ''' <summary>
    ''' 詳細カウンタ情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Serializable(), _
          System.Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device.AdminInfo.Counter")> _
    Public Class CDetailCounterInfo

#Region "メンバー"
        ''' <summary>
        ''' サイズ別詳細カウンタ情報リスト
        ''' </summary>
        ''' <remarks></remarks>
        Private myBySizeCounterInfoList As New Parameter.CBySizeCounterInfoList

        ''' <summary>
        ''' サイズ別詳細カウンタ情報リスト
        ''' </summary>
        ''' <remarks></remarks>
        Public Property BySizeCounterInfoList() As Parameter.CBySizeCounterInfoList
            Get
                ' Returns the live list rather than a copy. Adding to it changes this object
                ' directly.
                Return myBySizeCounterInfoList
            End Get
            Set(ByVal Value As Parameter.CBySizeCounterInfoList)
                myBySizeCounterInfoList = Value
            End Set
        End Property

        ''' <summary>
        ''' モード別詳細カウンタ情報リスト
        ''' </summary>
        ''' <remarks></remarks>
        Private myModeCounterInfoList As New Parameter.CModeCounterInfoList

        ''' <summary>
        ''' モード別詳細カウンタ情報リスト
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ModeCounterInfoList() As Parameter.CModeCounterInfoList
            Get
                ' Like BySizeCounterInfoList, this is shared with callers. Assigning Nothing
                ' through the setter would make Copy and Equals fail.
                Return myModeCounterInfoList
            End Get
            Set(ByVal Value As Parameter.CModeCounterInfoList)
                myModeCounterInfoList = Value
            End Set
        End Property

#End Region

#Region "コンストラクタ"
#End Region

#Region "コピー処理"
        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        ''' <remarks>インスタンスをコピーする</remarks>
        Public Function Copy() As CDetailCounterInfo

            ' The new instance's default empty lists are replaced below by copies of this
            ' instance's lists.
            Dim objCopy As New CDetailCounterInfo

            With objCopy
                ' The list's own Copy is used, so the copy does not share this list object.
                .BySizeCounterInfoList = Me.BySizeCounterInfoList.Copy()                 ' サイズ別詳細カウンタ情報リスト
                .ModeCounterInfoList = Me.ModeCounterInfoList.Copy()                 ' モード別詳細カウンタ情報リスト
            End With

            Return objCopy

        End Function
#End Region

#Region "等価処理"
        ''' <summary>
        ''' オブジェクトの等価比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対照となるオブジェクト</param>
        ''' <returns>等価判別結果(等価:True、非等価:False)</returns>
        ''' <remarks>
        ''' <para>作成情報：2012/06/28</para>
        ''' <para>更新情報：</para>
        ''' </remarks>
        Public Overloads Function Equals(ByVal objInfo As CDetailCounterInfo) As Boolean

            ' objInfo is not checked for Nothing. It must be non-null, and both of this instance's
            ' lists must be non-null.
            With objInfo

                ' Delegates to the list type's typed Equals. How it compares elements is decided
                ' by that type.
                If Me.BySizeCounterInfoList.Equals(.BySizeCounterInfoList) = False Then Return False
                If Me.ModeCounterInfoList.Equals(.ModeCounterInfoList) = False Then Return False

            End With

            ' This line is reached only when both lists reported equal.
            Return True

        End Function
#End Region

    End Class
End Namespace
