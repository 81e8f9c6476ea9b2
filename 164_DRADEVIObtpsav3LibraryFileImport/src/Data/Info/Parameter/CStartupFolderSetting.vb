Namespace Data.Info.Parameter

    ''' -----------------------------------------------------------------------------
    ''' Project	 : Common_Import_DLL
    ''' Class	 : CStartupFolderSetting
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''   デフォルトフォルダ設定
    ''' </summary>
    ''' <remarks>
    '''   デフォルトフォルダ設定内容クラス
    ''' </remarks>
    ''' <history>
    ''' 	2005/6/30	Created
    ''' </history>
    ''' -----------------------------------------------------------------------------
    <Serializable()> _
    Friend Class CStartupFolderSetting : Implements ICloneable

#Region "メンバー変数"
        ''' <summary>
        ''' The only field, False until set. Because the class is Serializable, the formatter-based
        ''' serializers store just this flag.
        ''' </summary>
        Private myIsSetFolder As Boolean

#End Region

#Region "プロパティ"

#Region "Me.IsSetFolder - デフォルトフォルダを設定するかどうか"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' デフォルトフォルダを設定するかどうか - プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	2005/08/01	Created
        ''' </history>
        ''' <value></value>
        ''' <returns></returns>
        Public Property IsSetFolder() As Boolean
            Get
                Return Me.myIsSetFolder
            End Get
            Set(ByVal Value As Boolean)
                Me.myIsSetFolder = Value
            End Set
        End Property

#End Region

#End Region

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''  Clone a copy of this object
        ''' </summary>
        ''' <returns>a copy of this object</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	05/08/01	Created
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Function Clone() As Object Implements ICloneable.Clone
            Return Me.MemberwiseClone()
        End Function
    End Class
End Namespace
