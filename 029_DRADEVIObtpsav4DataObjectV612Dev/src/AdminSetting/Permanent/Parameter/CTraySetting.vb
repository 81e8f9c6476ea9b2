Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' ═ōēα╗╗
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTraySetting
        ''' <summary>╦╝ĖüŲ´</summary>
        Private myTrayID As String
        ''' <summary>÷ĮšŹĪŲ´</summary>
        Private myMediaType As String
        ''' <summary>┬Ö├╗╝Ü╝ĆÖĶüŲ´</summary>
        Private mySpecialSize As CSpecialSize

        ''' <summary>╦╝ĖüŲ´<summary>
        Public Property TrayID() As String
            Get
                Return myTrayID
            End Get
            Set(ByVal Value As String)
                myTrayID = Value
            End Set
        End Property

        ''' <summary>÷ĮšŹ<summary>
        Public Property MediaType() As String
            Get
                Return myMediaType
            End Get
            Set(ByVal Value As String)
                myMediaType = Value
            End Set
        End Property

        ''' <summary>┬Ö├╗╝Ü╝ĆÖÕ<summary>
        Public Property SpecialSize() As CSpecialSize
            Get
                Return mySpecialSize
            End Get
            Set(ByVal value As CSpecialSize)
                mySpecialSize = value
            End Set
        End Property

        ''' <summary>
        ''' ╣╣ū„║»╩²
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' SpecialSize is created here. Copy and Equals call into it without a null check.
            myTrayID = ""
            myMediaType = ""
            mySpecialSize = New CSpecialSize
        End Sub

        ''' <summary>
        ''' ┐─┬Ī
        ''' </summary>
        ''' <returns>┐─┬ĪĮß╣¹</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTraySetting
            Dim objInfo As New CTraySetting
            With objInfo
                .TrayID = TrayID
                .MediaType = MediaType
                ' SpecialSize goes through its own Copy rather than sharing the source instance.
                .SpecialSize = SpecialSize.Copy
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' ▒╚╝ü
        ''' </summary>
        ''' <param name="objInfo">▒╚╝üŽ±</param>
        ''' <returns>▒╚╝üĮŁ░É╣¹</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTraySetting) As Boolean
            With objInfo
                ' A Nothing argument throws NullReferenceException. TrayID and MediaType are
                ' compared as exact, case-sensitive text.
                If Not TrayID.Equals(.TrayID) Then Return False
                If Not MediaType.Equals(.MediaType) Then Return False
                If Not SpecialSize.Equals(.SpecialSize) Then Return False
            End With

            Return True
        End Function

    End Class

    ''' <summary>
    ''' ═ōēα╝»╗Ž
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTraySettingCollection
        Inherits CollectionBase

        ''' <summary>
        ''' ▀ĢŲ¶
        ''' </summary>
        ''' <param name="index">l╦ˬ±Ėēo╦Ė▄ĪėĪäĪäĪäĪäĪäĪäĪäĪąĪąĪäĪäĪäĪäĪäĪäĪäĪäĪąĪąĪäĪäĪäĪäĪäĪäĪäĪäĪąĪäĪąĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪąĪä</param>
        ''' <value>═ō╝»╗ĪĶesĪąĪäĪäĪąĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪä</value>
        ''' <returns>════╗╗ĪŲ¶¼ĪĶ</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CTraySetting
            Get
                ' The cast never fails on a stored value, because elements can only be added
                ' through the typed members.
                Return CType(List(index), CTraySetting)
            End Get
            Set(ByVal Value As CTraySetting)
                List(index) = Value
            End Set
        End Property
        ''' <summary>
        ''' ępä╗
        ''' </summary>
        ''' <param name="value">═ō╝»╗</param>
        ''' <value>═ō╝»╗(═╗)ĪėĪěĪäĪä</value>
        ''' <returns>═ō╝»╗(═╗)ĪėĪāĪä</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CTraySetting) As Integer
            ' CollectionBase rejects Nothing with ArgumentNullException. The return value is the
            ' new element's index.
            Return List.Add(value)
        End Function
        Public Function IndexOf(ByVal value As CTraySetting) As Integer
            ' IndexOf, Remove and Contains use Object.Equals, which CTraySetting does not
            ' override, so they find the same instance only.
            Return List.IndexOf(value)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CTraySetting)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CTraySetting)
            ' CollectionBase throws ArgumentException when the value is not in the list.
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CTraySetting) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' ┐─┬Ī
        ''' </summary>
        ''' <returns>┐─┬Ī</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTraySettingCollection
            ' Each tray is copied and the order is kept, so the copy compares equal to the source.
            Dim objInfo As CTraySettingCollection = New CTraySettingCollection

            For nIndex As Integer = 0 To Count - 1
                objInfo.Add(Item(nIndex).Copy)
            Next

            Return objInfo
        End Function

        ''' <summary>
        ''' ▒╚╝âĪ
        ''' </summary>
        ''' <param name="objInfo">▒╚Ž±</param>
        ''' <returns>▒╚├Į░É╣¹</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTraySettingCollection) As Boolean
            ' The comparison goes index by index, so the same trays in a different order are not
            ' equal. Nothing gives False.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Count Then Return False

            For nIndex As Integer = 0 To Count - 1
                If Not objInfo.Item(nIndex).Equals(Item(nIndex)) Then
                    Return False
                End If
            Next
            Return True
        End Function
    End Class
End Namespace
