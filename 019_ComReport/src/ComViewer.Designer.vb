<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ComViewer
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.rptView = New GrapeCity.ActiveReports.Viewer.Win.Viewer()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'rptView
        '
        Me.rptView.AllowSplitter = False
        Me.rptView.BackColor = System.Drawing.SystemColors.Control
        Me.rptView.CurrentPage = 0
        Me.rptView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rptView.GalleyMode = False
        Me.rptView.Location = New System.Drawing.Point(0, 0)
        Me.rptView.MultiplePageCols = 2
        Me.rptView.MultiplePageRows = 1
        Me.rptView.Name = "rptView"
        Me.rptView.PreviewPages = 0
        Me.rptView.Sidebar.ParametersPanel.ContextMenu = Nothing
        Me.rptView.Sidebar.ParametersPanel.Width = 200
        Me.rptView.Sidebar.SearchPanel.ContextMenu = Nothing
        Me.rptView.Sidebar.SearchPanel.Width = 200
        Me.rptView.Sidebar.ThumbnailsPanel.ContextMenu = Nothing
        Me.rptView.Sidebar.ThumbnailsPanel.Width = 200
        Me.rptView.Sidebar.TocPanel.ContextMenu = Nothing
        Me.rptView.Sidebar.TocPanel.Width = 200
        Me.rptView.Sidebar.Width = 200
        Me.rptView.Size = New System.Drawing.Size(1004, 688)
        Me.rptView.TabIndex = 0
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(305, 2)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(103, 22)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "閉じる"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'ComViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1004, 688)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.rptView)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "F_Viewer"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "評価一覧表"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents rptView As GrapeCity.ActiveReports.Viewer.Win.Viewer
End Class
