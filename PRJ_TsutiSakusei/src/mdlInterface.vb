''' <summary>
''' 他の画面から呼ぶ通知票レイアウトの窓口
''' </summary>
Public Module mdlInterface

    ''' <summary>
    ''' 書式 SyoshikiMei のレイアウトXMLがあるかを調べ、あれば G_Group に書式を設定する。無ければメッセージを出して False
    ''' </summary>
    Public Function CheckSyoshiki(ByVal owner As IWin32Window, ByVal SyoshikiMei As String, ByVal Gakisei As Integer) As Boolean
        Dim xmlPath As String = TsutiXml.GetXmlFileName(False, SyoshikiMei, EnumPaperType.通知票_校長所見除く, EnumPattern.Ptn01)
        If String.IsNullOrEmpty(SyoshikiMei) OrElse Not IO.File.Exists(xmlPath) Then
            ComShare.MS.clsMsg.ShowMessage(owner, ComShare.MS.clsMsg.メッセージID.MSGE0278)
            Return False
        End If
        ' Only the root attributes are read here; the pages and items are loaded by LoadXML.
        Dim root = XDocument.Load(xmlPath).Root
        ' A new GroupInfo replaces the old one, so settings from a format checked earlier never
        ' carry over, and InitializeGlobal leaves this object in place.
        G_Group = New GroupInfo
        G_Group.SYSTEM.TsutiName = SyoshikiMei
        G_Group.SYSTEM.IsGroup = CInt(If(root.@IsGroup, "0"))
        G_Group.SYSTEM.Children = If(root.@Children, String.Empty)
        Return True
    End Function
End Module
