''' <summary>
''' A form that shows one or two ActiveReports section reports in a viewer. Callers set Title,
''' Report, optionally Report2, and RunFlg before the form loads. On load, when RunFlg is True, both
''' reports are run and the second report's pages are appended to the first, whose document the
''' viewer then shows. The load handler also trims the viewer toolbar by fixed positions and moves
''' one kept item. On close the form disposes both reports and forces garbage collection, so callers
''' must not reuse them afterwards.
''' </summary>
Public Class ComViewer
    'ActiveReportsのビューワを開く

    Private _Title As String = Nothing
    Private _Report As GrapeCity.ActiveReports.SectionReport = Nothing
    Private _Report2 As GrapeCity.ActiveReports.SectionReport = Nothing
    ''' <summary>
    ''' Defaults to True; when set False, Form_Load skips Run, so _Report must already hold a
    ''' generated document.
    ''' </summary>
    Private _RunFlg As Boolean = True


    '画面表示時に設定するタイトルをセット
    Public WriteOnly Property Title() As String
        Set(ByVal Value As String)
            _Title = Value
        End Set
    End Property

    Public WriteOnly Property Report() As GrapeCity.ActiveReports.SectionReport
        Set(ByVal Value As GrapeCity.ActiveReports.SectionReport)
            _Report = Value
        End Set
    End Property

    Public WriteOnly Property Report2() As GrapeCity.ActiveReports.SectionReport
        Set(ByVal Value As GrapeCity.ActiveReports.SectionReport)
            _Report2 = Value
        End Set
    End Property

    Public WriteOnly Property RunFlg() As Boolean
        Set(ByVal Value As Boolean)
            _RunFlg = Value
        End Set
    End Property

    Public ReadOnly Property Viewer() As GrapeCity.ActiveReports.Viewer.Win.Viewer
        Get
            Return Me.rptView
        End Get
    End Property

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Application.DoEvents()

        Me.Text = _Title

        ' Hidden while the document is attached and the toolbar is rebuilt, and shown again only
        ' after those steps.
        Me.rptView.Visible = False

        ' Report must be set before the form loads, because its Document is read below in either
        ' branch.
        If _RunFlg = True Then
            _Report.Run(False)
            If Not _Report2 Is Nothing Then
                _Report2.Run(False)
                ' Report2's pages are placed after Report's pages, so the viewer shows both as one
                ' document.
                _Report.Document.Pages.AddRange(_Report2.Document.Pages)
            End If
        End If

        Me.rptView.Document = _Report.Document
        Me.rptView.ReportViewer.Zoom = -2

        ' Assumes item 10 is a combo box; the cast throws if the toolbar layout differs.
        CType(Me.rptView.Toolbar.ToolStrip.Items(10), System.Windows.Forms.ToolStripComboBox).SelectedIndex = 9
        ' Removals go from the highest index downward so each remaining index still points at the
        ' original item, e.g. after removing 37, index 36 is unchanged.
        Me.rptView.Toolbar.ToolStrip.Items.RemoveAt(37)
        Me.rptView.Toolbar.ToolStrip.Items.RemoveAt(36)
        Me.rptView.Toolbar.ToolStrip.Items.RemoveAt(35)
        Me.rptView.Toolbar.ToolStrip.Items.RemoveAt(34)
        Me.rptView.Toolbar.ToolStrip.Items.RemoveAt(33)
        Me.rptView.Toolbar.ToolStrip.Items.RemoveAt(32)
        Me.rptView.Toolbar.ToolStrip.Items.RemoveAt(31)
        Me.rptView.Toolbar.ToolStrip.Items.RemoveAt(30)
        Me.rptView.Toolbar.ToolStrip.Items.RemoveAt(29)
        Me.rptView.Toolbar.ToolStrip.Items.RemoveAt(28)
        Me.rptView.Toolbar.ToolStrip.Items.RemoveAt(27)
        Me.rptView.Toolbar.ToolStrip.Items.RemoveAt(26)
        Me.rptView.Toolbar.ToolStrip.Items.RemoveAt(25)
        Me.rptView.Toolbar.ToolStrip.Items.RemoveAt(24)
        Me.rptView.Toolbar.ToolStrip.Items.RemoveAt(23)

        ' Item 21 is kept aside before removal so it can be reinserted later; items 20 and 22 are
        ' left in place.
        Dim itmClick As System.Windows.Forms.ToolStripItem = Me.rptView.Toolbar.ToolStrip.Items(21)

        Me.rptView.Toolbar.ToolStrip.Items.RemoveAt(21)
        Me.rptView.Toolbar.ToolStrip.Items.RemoveAt(19)
        Me.rptView.Toolbar.ToolStrip.Items.RemoveAt(18)
        Me.rptView.Toolbar.ToolStrip.Items.RemoveAt(17)
        Me.rptView.Toolbar.ToolStrip.Items.RemoveAt(16)
        Me.rptView.Toolbar.ToolStrip.Items.RemoveAt(15)
        Me.rptView.Toolbar.ToolStrip.Items.RemoveAt(14)
        Me.rptView.Toolbar.ToolStrip.Items.RemoveAt(13)
        Me.rptView.Toolbar.ToolStrip.Items.RemoveAt(12)
        Me.rptView.Toolbar.ToolStrip.Items.RemoveAt(11)
        Me.rptView.Toolbar.ToolStrip.Items.RemoveAt(7)
        Me.rptView.Toolbar.ToolStrip.Items.RemoveAt(6)
        Me.rptView.Toolbar.ToolStrip.Items.RemoveAt(5)
        Me.rptView.Toolbar.ToolStrip.Items.RemoveAt(4)
        Me.rptView.Toolbar.ToolStrip.Items.RemoveAt(1)
        Me.rptView.Toolbar.ToolStrip.Items.RemoveAt(0)

        Dim itmSeparater02 As New System.Windows.Forms.ToolStripSeparator()

        ' After the removals, original items 2, 3, 8, 9, 10, 20 and 22 sit at indexes 0 to 6, so
        ' index 7 places the saved item right after original item 22, followed by a new separator.
        Me.rptView.Toolbar.ToolStrip.Items.Insert(7, itmClick)
        Me.rptView.Toolbar.ToolStrip.Items.Insert(8, itmSeparater02)

        Me.rptView.TouchModeButtonVisibility = GrapeCity.Viewer.Common.Model.TouchModeButtonVisibility.Hidden

        Me.rptView.Visible = True

        ' Lets pending window messages run before Activate brings the form forward.
        System.Windows.Forms.Application.DoEvents()

        Me.Activate()
    End Sub

    Protected Overrides Sub OnClosed(e As System.EventArgs)
        MyBase.OnClosed(e)

        If Not _Report Is Nothing Then
            _Report.Dispose()
        End If
        If Not _Report2 Is Nothing Then
            _Report2.Dispose()
        End If

        ' The second Collect reclaims objects whose finalizers ran during
        ' WaitForPendingFinalizers.
        System.GC.Collect()
        System.GC.WaitForPendingFinalizers()
        System.GC.Collect()
    End Sub

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
