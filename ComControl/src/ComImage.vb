''' <summary>
''' キー名で画像を取り出す(My/Resources/Resources.resx)
''' </summary>
Friend Module ComImage
    ''' <summary>
    ''' Built on the first call to GetImage and kept for all later calls. It reads the
    ''' "ComControl.Resources" resources embedded in the assembly that holds this module.
    ''' </summary>
    Private _Manager As Resources.ResourceManager

    ''' <summary>
    ''' キーの画像、無ければ Nothing
    ''' </summary>
    Friend Function GetImage(ByVal strKey As String) As Image
        ' A null or empty key returns Nothing before any resource manager is created.
        If String.IsNullOrEmpty(strKey) Then Return Nothing
        If _Manager Is Nothing Then
            _Manager = New Resources.ResourceManager("ComControl.Resources", GetType(ComImage).Assembly)
        End If
        Try
            ' TryCast gives Nothing both when the key is absent and when it names a resource that
            ' is not an Image, so callers get a single "no image" result.
            Return TryCast(_Manager.GetObject(strKey), Image)
        Catch ex As Resources.MissingManifestResourceException
            ' A missing resource set is reported as no image instead of an exception.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' 画像(空の代替画像)の上にキー名・キャプションを描く
    ''' </summary>
    Friend Sub DrawKeyText(ByVal g As Graphics, ByVal rc As Rectangle, ByVal strText As String, ByVal fnt As Font, ByVal clr As Color)
        If String.IsNullOrEmpty(strText) Then Exit Sub
        TextRenderer.DrawText(g, strText, fnt, rc, clr,
                              TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordBreak)
    End Sub
End Module
