Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Tsi╝»╗Ž
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTsiCollection
        Inherits CollectionBase

        ''' <summary>
        ''' ▀ĢŲ¶
        ''' </summary>
        ''' <param name="index">l╦ˬ±Ėēo╦Ė▄ĪėĪäĪąĪąĪąĪäĪäĪäĪäĪąĪäĪäĪäĪäĪäĪąĪäĪäĪäĪąĪäĪäĪäĪäĪäĪäĪäĪäĪąĪäĪąĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪąĪä</param>
        ''' <value>Tsi╝»╗ĪĶesąĪäĪäĪąĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪąĪąĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪä</value>
        ''' <returns>Tsi╝»╗═╗ĪŲ„╩§╩ĖÉ</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CTsiSetting
            Get
                Return CType(List(index), CTsiSetting)
            End Get
            Set(ByVal Value As CTsiSetting)
                List(index) = Value
            End Set
        End Property
        ''' <summary>
        ''' ępä╗
        ''' </summary>
        ''' <param name="value">Tsi╝»╗ĪėĖßīs└└s─╚╗¾░V╦Ąó«╦Ū</param>
        ''' <value>Tsi╝»╗(═╗)ĪėĪěĪäĪä</value>
        ''' <returns>Tsi╝»╗(═╗)ĪėĪāĪä.</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CTsiSetting) As Integer
            ' CollectionBase rejects Nothing with ArgumentNullException. The return value is the
            ' new element's index.
            Return List.Add(value)
        End Function
        Public Function IndexOf(ByVal value As CTsiSetting) As Integer
            Return List.IndexOf(value)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CTsiSetting)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CTsiSetting)
            ' CollectionBase throws ArgumentException when the value is not in the list.
            List.Remove(value)
        End Sub
        ''' <summary>
        ''' ķó╠Ń▒╚÷|
        ''' </summary>
        ''' <param name="value">Tsi╝»╗</param>
        ''' <returns>╦ī»m╝»╗Ū© true:╩ŪĪĮ -false</returns>
        ''' <value>Tsi╝»╗ĪėĪěĪäĪä</value>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CTsiSetting) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' ┐─┬Ī
        ''' </summary>
        ''' <returns>┐─┬ĪĮß╣¹</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTsiCollection
            ' Each element goes through CTsiSetting.Copy, and the order is kept.
            Dim objInfo As CTsiCollection = New CTsiCollection

            For nIndex As Integer = 0 To Count - 1
                objInfo.Add(Item(nIndex).Copy)
            Next

            Return objInfo
        End Function

        ''' <summary>
        ''' ▒╚╝
        ''' </summary>
        ''' <param name="objInfo">▒╚╝üŽ±</param>
        ''' <returns>▒╚╝üĮŁ░É╣¹</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTsiCollection) As Boolean
            ' Nothing gives False, and so does a different count. After that, elements are
            ' compared pairwise by index, so order matters.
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
