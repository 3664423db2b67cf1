Imports System.Xml.Linq

''' <summary>
''' 通知票レイアウトXMLの読込
''' </summary>
Public Class TsutiXml

    ''' <summary>
    ''' 書式名のレイアウトXMLのパス（GL.Path.P_XmlPass の &lt;書式名&gt;.xml）
    ''' </summary>
    Public Shared Function GetXmlFileName(ByVal IsPreview As Boolean, ByVal TsutiName As String, ByVal PaperType As EnumPaperType, ByVal Pattern As EnumPattern) As String
        ' The file is the format name plus .xml under the configured XML folder, so CheckSyoshiki
        ' probes exactly the file that a later load of that path reads.
        Return IO.Path.Combine(ComShare.GL.Path.P_XmlPass, TsutiName & ".xml")
    End Function

    ''' <summary>
    ''' レイアウトXMLを読み込む。
    ''' &lt;Tsuti IsGroup Children&gt; の下に &lt;Page Name Report Nen&gt;、&lt;Gakusyu Nen Report HyoteiDankai HyoteiKigo&gt; と
    ''' その下の &lt;Gakki No RetsuSu Dankai Retsu2Type HyokaKigo&gt;（Nen 省略は全学年、記号はカンマ区切りで1～5）
    ''' </summary>
    Public Shared Sub LoadXML(ByVal Path As String, ByVal Page As PageList, ByVal Tsuika As List(Of Object), ByVal Rect As List(Of Object),
                              ByVal Yobi As List(Of Object), ByVal Sys As GroupSystem, ByVal Arg1 As Object, ByVal Arg2 As Object, ByVal Nen As Integer)
        Dim root As XElement = XDocument.Load(Path).Root
        If Sys IsNot Nothing Then
            Sys.TsutiName = IO.Path.GetFileNameWithoutExtension(Path)
            ' An absent IsGroup falls back to 0, but a non-numeric one makes CInt throw; TsutiName
            ' comes from the file name, not from the XML.
            Sys.IsGroup = CInt(If(root.@IsGroup, "0"))
            Sys.Children = If(root.@Children, String.Empty)
        End If
        ' Nen 0 loads all six grades; a positive Nen loads only that grade and leaves the other
        ' PageList entries at their defaults.
        For n As Integer = 1 To 6
            If Nen > 0 AndAlso n <> Nen Then Continue For
            ' Elements without Nen apply to every grade that is loaded, and elements are applied
            ' in document order, so a later grade-specific Page element overrides an earlier
            ' shared one.
            For Each el In root.Elements("Page").Where(Function(x) ForNen(x, n))
                Dim pb As PageBase = Nothing
                Select Case el.@Name
                    Case "HYOSHI" : pb = Page(n).HYOSHI
                    Case "SEIKATSU" : pb = Page(n).SEIKATSU
                    Case "SYURYOSYO" : pb = Page(n).SYURYOSYO
                End Select
                ' Names other than the three listed, including GAKUSYU (which comes from the
                ' Gakusyu element), leave pb as Nothing and are ignored.
                If pb IsNot Nothing Then pb.Report = CType(CInt(el.@Report), EnumReport)
            Next
            For Each el In root.Elements("Gakusyu").Where(Function(x) ForNen(x, n))
                Dim g As PageGakusyu = Page(n).GAKUSYU
                g.Report = CType(CInt(If(el.@Report, "1")), EnumReport)
                g.GakusyuYosu.HeaderKihon.HyoteiDankai = CInt(If(el.@HyoteiDankai, "3"))
                Dim hk As String() = Kigo(el.@HyoteiKigo)
                g.GakusyuYosu.HyoteiKigo1 = hk(1) : g.GakusyuYosu.HyoteiKigo2 = hk(2) : g.GakusyuYosu.HyoteiKigo3 = hk(3)
                g.GakusyuYosu.HyoteiKigo4 = hk(4) : g.GakusyuYosu.HyoteiKigo5 = hk(5)
                ' Gakki No indexes the 10-slot arrays directly, so values 0 to 9 are accepted and
                ' any other value throws; each Gakki replaces that term's DetailGakki with a new
                ' object.
                For Each ge In el.Elements("Gakki")
                    Dim no As Integer = CInt(ge.@No)
                    g.GakusyuRetsuSu(no) = CType(CInt(ge.@RetsuSu), EnumRetsuType)
                    g.GakusyuYosu.DetailGakki(no) = New DetailGakki With {
                        .Dankai = CInt(If(ge.@Dankai, "3")),
                        .Retsu2Type = CType(CInt(If(ge.@Retsu2Type, "1")), Enum2RetsuType),
                        .HyokaKigo = Kigo(ge.@HyokaKigo)}
                Next
            Next
            For Each el In root.Elements("Item").Where(Function(x) ForNen(x, n))
                ' Items are appended rather than replaced, so loading twice without
                ' InitializeGlobal in between duplicates them in G_Entities.
                G_Entities(n).Add(NewEntity(el))
            Next
        Next
    End Sub

    ''' <summary>
    ''' &lt;Item Name Link Title SubjectCd Gaki X Y Width Height FontSize Visible Fields&gt; の項目
    ''' （Link 省略は Name、Gaki と Fields はカンマ区切りで省略は全学期・欄1つ、位置と大きさは mm）
    ''' </summary>
    Private Shared Function NewEntity(ByVal el As XElement) As Entity
        Dim en As New Entity With {
            .SubName = el.@Name,
            .LinkName = If(el.@Link, el.@Name),
            .Title = If(el.@Title, String.Empty),
            .SubjectCd = CInt(If(el.@SubjectCd, "0")),
            .Bounds = New RectangleF(Val(el.@X), Val(el.@Y), Val(el.@Width), Val(el.@Height)),
            .FontSize = CSng(Val(If(el.@FontSize, "10.5"))),
            .Visible = If(el.@Visible, "1") <> "0"}
        ' Empty pieces are dropped, so a missing Gaki attribute gives an empty list, which
        ' FindLinkItem treats as every term.
        en.Gaki.AddRange(If(el.@Gaki, String.Empty).Split(","c).Where(Function(x) x <> String.Empty).Select(Function(x) CInt(x)))
        ' Empty pieces are kept here, so a missing Fields attribute gives one field with no name,
        ' which pairs with C_Columns keys that end in a slash, such as 総合所見/.
        en.Fields.AddRange(If(el.@Fields, String.Empty).Split(","c).Select(Function(x) New EntityField With {.Name = x}))
        Return en
    End Function

    ''' <summary>Nen 属性が無いか n に等しい要素か</summary>
    Private Shared Function ForNen(ByVal el As XElement, ByVal n As Integer) As Boolean
        ' A Nen that is present but not numeric throws InvalidCastException from CInt.
        Return el.@Nen Is Nothing OrElse CInt(el.@Nen) = n
    End Function

    ''' <summary>カンマ区切りの記号（1～5）を添字1～5の配列にする</summary>
    Private Shared Function Kigo(ByVal text As String) As String()
        Dim k As String() = {"", "", "", "", "", ""}
        Dim parts As String() = If(text, String.Empty).Split(","c)
        ' Items after the fifth are ignored and slot 0 always stays empty; for example, the text
        ' "A,B" sets slots 1 and 2 and leaves slots 3 to 5 empty.
        For i As Integer = 0 To Math.Min(parts.Length, 5) - 1
            k(i + 1) = parts(i)
        Next
        Return k
    End Function
End Class
