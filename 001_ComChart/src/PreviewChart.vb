''' <summary>
''' Renders a preview chart in which every kanten value is 100, with fuchsia titles, padding 8 and
''' the PreviewChart flag set on the base.
''' </summary>
Public Class PreviewChart
    Inherits ChartCreatror

    Public Function CreateImage(ByVal prmKantenNm() As String) As System.Drawing.Image

        MyBase.PreviewChart = True

        MyBase.TitleColor = Drawing.Color.Fuchsia

        Me.Padding = New Windows.Forms.Padding(8)
        MyBase.SetTitle(prmKantenNm)

        Dim Totatsu As New List(Of Integer)
        For i As Integer = 0 To prmKantenNm.Length - 1
            Totatsu.Add(100)

        Next

        MyBase.SetDatas(Totatsu.ToArray(), ComShare.CS.clsCst.Color_チャート_エメラルド)


        Return MyBase.CreateImage()
    End Function

    ''' <summary>
    ''' Overrides the base PrintData hook to return False for the preview.
    ''' </summary>
    Protected Overrides Function PrintData() As Boolean
        Return False
    End Function
End Class
