''' ************************************************************************************************
''' <summary>
''' 宛先情報を表します。
''' </summary>
''' <remarks>
''' <para>Created      2011/02/18</para>
''' </remarks>
''' ************************************************************************************************
<System.Xml.Serialization.XmlType([Namespace]:="DataObjectV521.Device")> _
Public Class CAddress

#Region "Field"

#End Region

#Region "Property"
    ''' *******************************************************************************
    ''' <summary>
    '''		宛先No 情報を取得または設定します。
    ''' </summary>
    ''' <value>
    '''		設定する宛先No情報
    ''' </value>
    ''' <returns>
    '''		宛先No情報
    ''' </returns>
    ''' *******************************************************************************
    Public Property AbbrCollection() As Address.CAbbrCollection

    ''' *******************************************************************************
    ''' <summary>
    '''		宛先 グループNo 情報を取得または設定します。
    ''' </summary>
    ''' <value>
    '''		設定する宛先 グループNo 情報
    ''' </value>
    ''' <returns>
    '''		宛先 グループNo 情報
    ''' </returns>
    ''' *******************************************************************************
    Public Property GroupAbbrCollection() As Address.CGroupAbbrCollection

    ''' *******************************************************************************
    ''' <summary>
    '''		宛先 個別プログラムキー情報を取得または設定します。
    ''' </summary>
    ''' <value>
    '''		設定する宛先 個別プログラムキー情報
    ''' </value>
    ''' <returns>
    '''		宛先 個別プログラムキー情報
    ''' </returns>
    ''' *******************************************************************************
    Public Property ProgramKeyCollection() As Address.CProgramKeyCollection

    ''' *******************************************************************************
    ''' <summary>
    '''		宛先 ABC No設定 情報を取得または設定します。
    ''' </summary>
    ''' <value>
    '''		設定する宛先 ABC No設定 情報
    ''' </value>
    ''' <returns>
    '''		宛先 ABC No設定 情報
    ''' </returns>
    ''' *******************************************************************************
    Public Property AbbrConfiguration() As Address.CAddressConfiguration

    ''' *******************************************************************************
    ''' <summary>
    '''		宛先 グループ宛先 No設定 情報を取得または設定します。
    ''' </summary>
    ''' <value>
    '''		設定する宛先 グループNo設定 情報
    ''' </value>
    ''' <returns>
    '''		宛先 グループNo設定 情報
    ''' </returns>
    ''' *******************************************************************************
    Public Property GroupAbbrConfiguration() As Address.CAddressConfiguration

    ''' *******************************************************************************
    ''' <summary>
    '''		宛先 個別プログラムキー設定 情報を取得または設定します。
    ''' </summary>
    ''' <value>
    '''		設定する宛先 個別プログラムキー設定 情報
    ''' </value>
    ''' <returns>
    '''		宛先 個別プログラムキー設定 情報
    ''' </returns>
    ''' *******************************************************************************
    Public Property ProgramKeyConfiguration() As Address.CAddressConfiguration


    ''' *******************************************************************************
    ''' <summary>
    '''     宛先 初期設定 情報を取得または設定します。
    ''' </summary>
    ''' <value>設定する宛先 初期設定 情報</value>
    ''' <returns>宛先 初期設定 情報</returns>
    ''' *******************************************************************************
    Public Property DefulatAddressSetting() As Address.CDefulatAddressSetting


    ''' *******************************************************************************
    ''' <summary>
    '''     宛先 コピー設定 情報を取得または設定します。
    ''' </summary>
    ''' <value>設定する宛先 コピー設定 情報</value>
    ''' <returns>宛先 コピー設定 情報</returns>
    ''' *******************************************************************************
    Public Property CopyConfiguration() As Address.CCopyConfiguration

    ''' *******************************************************************************
    ''' <summary>
    '''     プログラムページ名 情報を取得または設定します。
    ''' </summary>
    ''' <value>設定するプログラムページ名 情報</value>
    ''' <returns>プログラムページ名 情報</returns>
    ''' *******************************************************************************
    Public Property ProgramPageNameInf() As Address.Parameter.CProgramPageNameInf

#End Region

#Region "Constuctor"
    ''' ****************************************************************************************
    ''' <summary>
    '''     コンストラクタ（<see cref="CAddress"/> 初期化）
    ''' </summary>
    ''' ****************************************************************************************
    Public Sub New()
        ' Each of the nine properties gets its own fresh instance here, so Copy and Equals can
        ' call into every property without a Nothing check. That holds only until a caller assigns
        ' Nothing, because the auto-properties accept any value.
        AbbrCollection = New Address.CAbbrCollection
        GroupAbbrCollection = New Address.CGroupAbbrCollection
        ProgramKeyCollection = New Address.CProgramKeyCollection
        ' The three configuration properties share the type CAddressConfiguration, but each
        ' receives a separate instance. A change made through AbbrConfiguration is therefore not
        ' seen through GroupAbbrConfiguration or ProgramKeyConfiguration.
        AbbrConfiguration = New Address.CAddressConfiguration
        GroupAbbrConfiguration = New Address.CAddressConfiguration
        ProgramKeyConfiguration = New Address.CAddressConfiguration
        ' With XmlSerializer, each public property is written as an element named after the
        ' property. A name such as DefulatAddressSetting therefore fixes the XML shape, and
        ' renaming it changes what is read and written.
        DefulatAddressSetting = New Address.CDefulatAddressSetting
        CopyConfiguration = New Address.CCopyConfiguration
        ProgramPageNameInf = New Address.Parameter.CProgramPageNameInf

    End Sub
#End Region

#Region "Methods"

    ''' ****************************************************************************************
    ''' <summary>
    '''     インスタンスのコピーを作成します。
    ''' </summary>
    ''' <returns>コピーした <see cref="CAddress"/></returns>
    ''' ****************************************************************************************
    Public Function Copy() As CAddress

        ' Assigning to the function name sets the return value. New CAddress first fills all nine
        ' members with empty instances, and the With block then replaces every one of them, so the
        ' result holds only values produced from this object.
        Copy = New CAddress

        With Copy
            ' Each member is duplicated by its own Copy method, and that method decides how deep
            ' the copy goes. A member of this object that is Nothing makes its call throw
            ' NullReferenceException, so no copy is returned.
            .AbbrCollection = Me.AbbrCollection.Copy()
            .GroupAbbrCollection = Me.GroupAbbrCollection.Copy()
            .ProgramKeyCollection = Me.ProgramKeyCollection.Copy()
            .AbbrConfiguration = Me.AbbrConfiguration.Copy()
            .GroupAbbrConfiguration = Me.GroupAbbrConfiguration.Copy()
            .ProgramKeyConfiguration = Me.ProgramKeyConfiguration.Copy()
            .DefulatAddressSetting = Me.DefulatAddressSetting.Copy()
            .CopyConfiguration = Me.CopyConfiguration.Copy()
            ' A property added to CAddress needs a matching line here, in the constructor and in
            ' Equals. Otherwise copies get only the constructor's empty value for it, and
            ' comparisons ignore it.
            .ProgramPageNameInf = Me.ProgramPageNameInf.Copy()
        End With

    End Function

    ''' ****************************************************************************************
    ''' <summary>
    '''     データを比較する
    ''' </summary>
    ''' <returns>一致する場合は True</returns>
    ''' ****************************************************************************************
    Public Overloads Function Equals(ByVal objInfo As CAddress) As Boolean

        ' objInfo must not be Nothing, because its members are read inside the With block without
        ' a check and would throw NullReferenceException.
        With objInfo
            ' Members are compared in declaration order, each by calling this object's member's
            ' Equals with the other object's member. The first mismatch returns False at once, so
            ' later members are skipped; for example, a difference only in GroupAbbrCollection
            ' stops at the second test.
            If Not AbbrCollection.Equals(.AbbrCollection) Then
                Return False
            ElseIf Not GroupAbbrCollection.Equals(.GroupAbbrCollection) Then
                Return False
            ElseIf Not ProgramKeyCollection.Equals(.ProgramKeyCollection) Then
                Return False
            ElseIf Not AbbrConfiguration.Equals(.AbbrConfiguration) Then
                Return False
            ElseIf Not GroupAbbrConfiguration.Equals(.GroupAbbrConfiguration) Then
                Return False
            ElseIf Not ProgramKeyConfiguration.Equals(.ProgramKeyConfiguration) Then
                Return False
            ElseIf Not DefulatAddressSetting.Equals(.DefulatAddressSetting) Then
                Return False
            ElseIf Not CopyConfiguration.Equals(.CopyConfiguration) Then
                Return False
            ElseIf Not ProgramPageNameInf.Equals(.ProgramPageNameInf) Then
                Return False
            End If
        End With

        ' Reached only when all nine member comparisons matched, so True means equal member by
        ' member rather than the same object.
        Return True

    End Function

#End Region

End Class
