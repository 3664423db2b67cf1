Imports System.Configuration
Imports ComShare.GL

''' <summary>
''' 起動時の準備：パス、データベース、選んだ先生・年度・学級の共通変数
''' </summary>
Public Module Start

    ''' <summary>
    ''' データフォルダ：設定 DataFolder、空ならプログラムの隣の data
    ''' </summary>
    Public Function DataFolder() As String
        ' AppSettings gives Nothing for a missing key, and IsNullOrEmpty treats that the same as a
        ' blank value, so both fall back to the data folder beside the program.
        Dim strFolder As String = ConfigurationManager.AppSettings("DataFolder")
        If String.IsNullOrEmpty(strFolder) Then strFolder = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data")
        Return strFolder
    End Function

    ''' <summary>
    ''' GL.Path をデータフォルダの下に置く
    ''' </summary>
    Public Sub SetPath(ByVal strFolder As String)
        ' CreateDirectory does nothing when the folder already exists, so existing data is kept on
        ' every start.
        IO.Directory.CreateDirectory(strFolder)
        Path.P_DBPass = strFolder
        Path.P_CURRENTDB = IO.Path.Combine(strFolder, "Teacher.db")
        ' The original and local paths point at the same Teacher.db as the current path, and the
        ' LAN path is the data folder with its flag off.
        Path.P_ORIGINALDB = Path.P_CURRENTDB
        Path.P_LOCALDB = Path.P_CURRENTDB
        Path.P_LanDBPass = strFolder
        Path.P_LanDBFlg = False
        Path.P_FixPass = IO.Path.Combine(strFolder, "Fix.db")
        Path.P_TemplatePass = IO.Path.Combine(strFolder, "Template.db")
        Path.P_ManagementPass = IO.Path.Combine(strFolder, "Management.db")
        ' 基幹変換（049 のデータ作成）のひな形はプログラムの Template フォルダにある
        Path.P_KikanHenkanPass = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Template", "KikanHenkan.db")
        Path.P_TemporaryPath = IO.Path.Combine(strFolder, "Temp")
        Path.P_ImagePass = IO.Path.Combine(strFolder, "Image")
        Path.P_IconPass = IO.Path.Combine(strFolder, "Icon")
        Path.P_XmlPass = IO.Path.Combine(strFolder, "Xml")
        ' The working subfolders are created here so later code can write into them without
        ' checking first.
        For Each strDir As String In {Path.P_TemporaryPath, Path.P_ImagePass, Path.P_IconPass, Path.P_XmlPass}
            IO.Directory.CreateDirectory(strDir)
        Next
        ' 出荷する通知表のレイアウト（プログラムの隣の Xml、先生の書式 標準 など）をデータの Xml へ写す（有るものはそのまま）
        Dim strShipped As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Xml")
        If IO.Directory.Exists(strShipped) Then
            For Each strXml As String In IO.Directory.GetFiles(strShipped, "*.xml")
                ' Only layouts missing from the data Xml folder are copied, so a layout edited
                ' there is not overwritten by the shipped one on the next start.
                If Not IO.File.Exists(IO.Path.Combine(Path.P_XmlPass, IO.Path.GetFileName(strXml))) Then IO.File.Copy(strXml, IO.Path.Combine(Path.P_XmlPass, IO.Path.GetFileName(strXml)))
            Next
        End If
        ' バージョンアップ（個別パワーアッププリント）の案内ページ：設定 VersionUpUrl、空ならデータフォルダの VersionUp.html
        clsGlobal.G_VersionUpUrl = ConfigurationManager.AppSettings("VersionUpUrl")
        ' The local page is used only when the setting is empty, and it is written only if absent,
        ' so an edited page is kept.
        If String.IsNullOrEmpty(clsGlobal.G_VersionUpUrl) Then
            clsGlobal.G_VersionUpUrl = IO.Path.Combine(strFolder, "VersionUp.html")
            If Not IO.File.Exists(clsGlobal.G_VersionUpUrl) Then IO.File.WriteAllText(clsGlobal.G_VersionUpUrl, "<html><body>個別パワーアッププリント</body></html>")
        End If
    End Sub

    ''' <summary>
    ''' データベースが無ければ Schema.sql から作り、先生のデータベースを開いてシステムマスタを読む
    ''' </summary>
    Public Sub OpenDatabase()
        ' Each database file is created only when it is missing, and all three exist before the
        ' current database is connected.
        If Not IO.File.Exists(Path.P_CURRENTDB) Then ComDB.DBGlobal.CreateDatabase(Path.P_CURRENTDB, "CURRENT")
        If Not IO.File.Exists(Path.P_FixPass) Then ComDB.DBGlobal.CreateDatabase(Path.P_FixPass, "FIX")
        If Not IO.File.Exists(Path.P_TemplatePass) Then ComDB.DBGlobal.CreateDatabase(Path.P_TemplatePass, "TEMPLATE")
        ComDB.DBGlobal.G_DB.Connect(Path.P_CURRENTDB, False)
        ' SY is built after Connect because it takes the already connected G_DB.
        ComDB.DBGlobal.G_SY = New ComSys.SY(ComDB.DBGlobal.G_DB)
        ' Rows(0) requires S_ADMIN to hold at least one row; otherwise this throws, and Main shows
        ' the error and stops.
        clsGlobal.G_AdminPassword = CStr(ComDB.DBGlobal.G_DB.Fill("SELECT AdminPassword FROM S_ADMIN").Rows(0)(0))
    End Sub

    ''' <summary>
    ''' 選んだ先生・年度・学級・学期を共通変数に入れ、先生の設定を読む
    ''' </summary>
    Public Sub SelectTeacher(ByVal strTeacherId As String, ByVal intNendo As Integer, ByVal intNen As Integer, ByVal intGaki As Integer)
        ' Find returns Nothing when the teacher is not in the login list, and the teacher kind
        ' then falls back to 0.
        Dim login = ComDB.DBGlobal.G_SY.L_SY_LOGIN.LIST.Find(Function(t) t.TeacherId = strTeacherId)
        clsGlobal.G_TeacherId = strTeacherId
        clsGlobal.G_TeacherKbn = If(login Is Nothing, 0, login.TeacherKbn)
        clsGlobal.G_Nendo = intNendo
        clsGlobal.G_Nen = intNen
        clsGlobal.G_Gaki = intGaki
        ' TC is built from the teacher and intNen; the year and term go only into the common
        ' variables.
        ComDB.DBGlobal.G_TC = New ComTeacher.TC(ComDB.DBGlobal.G_DB, ComDB.DBGlobal.G_SY, strTeacherId, intNen)
    End Sub

    ''' <summary>
    ''' 選んだ学級を共通変数に入れる
    ''' </summary>
    Public Sub SelectClass(ByVal cls As ComTeacher.TC_CLASS)
        ' SelectClass also overwrites G_Nen with the class's grade, replacing the value set by
        ' SelectTeacher.
        clsGlobal.G_ClassId = cls.ClassId
        clsGlobal.G_ClassKbn = cls.ClassKbn
        clsGlobal.G_Nen = cls.Nen
    End Sub

    ''' <summary>
    ''' Mono のボタンは文字の行がボタンの内に収まらないと文字をまったく描かない(TextBoxControl・LineLimit)。メッセージボックスのボタン
    ''' (高さ 23)には日本語の既定の書体(Noto Sans CJK JP 8.25、行の高さ 16)の行が入らず、どのボタンも空になる。Windows と同じく収まらない分だけ切って描かせる
    ''' </summary>
    Public Sub メッセージボックスのボタンの文字を描かせる()
        ' Both private fields are looked up by name through reflection; if either is absent,
        ' nothing is patched.
        Dim flags = GetType(ButtonBase).GetField("text_format_flags", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Dim format = GetType(ButtonBase).GetField("text_format", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        ' Mono.Runtime resolves only on Mono, so on other runtimes this returns without adding a
        ' handler.
        If Type.GetType("Mono.Runtime") Is Nothing OrElse flags Is Nothing OrElse format Is Nothing Then Exit Sub
        ' The handler runs each time the message loop goes idle and is never removed, so message
        ' boxes opened at any later time are patched.
        AddHandler Application.Idle, Sub()
                                         ' Message box forms are recognised only by their type
                                         ' name, and only their Button controls are touched.
                                         For Each b In Application.OpenForms.OfType(Of Form).Where(Function(f) f.GetType.Name = "MessageBoxForm").SelectMany(Function(f) f.Controls.OfType(Of Button))
                                             Dim fl = CType(flags.GetValue(b), TextFormatFlags)
                                             ' A button whose flag is already cleared is skipped,
                                             ' so each button is changed once rather than on every
                                             ' idle pass.
                                             If (fl And TextFormatFlags.TextBoxControl) = 0 Then Continue For
                                             flags.SetValue(b, fl And Not TextFormatFlags.TextBoxControl)
                                             Dim sf = CType(format.GetValue(b), StringFormat)
                                             ' With LineLimit cleared, the StringFormat draws the
                                             ' clipped part of a line instead of dropping the
                                             ' line.
                                             sf.FormatFlags = sf.FormatFlags And Not StringFormatFlags.LineLimit
                                             ' Invalidate forces a repaint with the new flags.
                                             b.Invalidate()
                                         Next
                                     End Sub
    End Sub

End Module
