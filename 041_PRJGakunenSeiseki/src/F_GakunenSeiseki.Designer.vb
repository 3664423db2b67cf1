Partial Class F_GakunenSeiseki
    Inherits ComControl.ComHimaFormB

    Friend WithEvents XlsCreator1 As ComControl.ComExcel
    Friend WithEvents FpSpread1 As ComSpread.ComSpread
    Friend WithEvents FpSpread1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents pnlGraph46 As System.Windows.Forms.Panel
    Friend WithEvents lblTotatsu463 As System.Windows.Forms.Label
    Friend WithEvents Label297 As System.Windows.Forms.Label
    Friend WithEvents lblTotatsu461 As System.Windows.Forms.Label
    Friend WithEvents Panel28 As System.Windows.Forms.Panel
    Friend WithEvents lblGraph469 As System.Windows.Forms.Label
    Friend WithEvents lblGraph461 As System.Windows.Forms.Label
    Friend WithEvents lblGraph463 As System.Windows.Forms.Label
    Friend WithEvents Label299 As System.Windows.Forms.Label
    Friend WithEvents lblGraph462 As System.Windows.Forms.Label
    Friend WithEvents Label300 As System.Windows.Forms.Label
    Friend WithEvents Label301 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents lblTotatsu469 As System.Windows.Forms.Label
    Friend WithEvents lblTotatsu462 As System.Windows.Forms.Label
    Friend WithEvents pnlGraph45 As System.Windows.Forms.Panel
    Friend WithEvents lblTotatsu453 As System.Windows.Forms.Label
    Friend WithEvents lblTotatsu451 As System.Windows.Forms.Label
    Friend WithEvents Panel30 As System.Windows.Forms.Panel
    Friend WithEvents lblGraph459 As System.Windows.Forms.Label
    Friend WithEvents lblGraph451 As System.Windows.Forms.Label
    Friend WithEvents lblGraph453 As System.Windows.Forms.Label
    Friend WithEvents lblGraph452 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents lblTotatsu459 As System.Windows.Forms.Label
    Friend WithEvents lblTotatsu452 As System.Windows.Forms.Label
    Friend WithEvents pnlGraph44 As System.Windows.Forms.Panel
    Friend WithEvents lblTotatsu443 As System.Windows.Forms.Label
    Friend WithEvents lblTotatsu441 As System.Windows.Forms.Label
    Friend WithEvents Panel32 As System.Windows.Forms.Panel
    Friend WithEvents lblGraph449 As System.Windows.Forms.Label
    Friend WithEvents lblGraph441 As System.Windows.Forms.Label
    Friend WithEvents lblGraph443 As System.Windows.Forms.Label
    Friend WithEvents lblGraph442 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents lblTotatsu449 As System.Windows.Forms.Label
    Friend WithEvents lblTotatsu442 As System.Windows.Forms.Label
    Friend WithEvents pnlGraph43 As System.Windows.Forms.Panel
    Friend WithEvents lblTotatsu433 As System.Windows.Forms.Label
    Friend WithEvents lblTotatsu431 As System.Windows.Forms.Label
    Friend WithEvents Panel34 As System.Windows.Forms.Panel
    Friend WithEvents lblGraph439 As System.Windows.Forms.Label
    Friend WithEvents lblGraph431 As System.Windows.Forms.Label
    Friend WithEvents lblGraph433 As System.Windows.Forms.Label
    Friend WithEvents lblGraph432 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents lblTotatsu439 As System.Windows.Forms.Label
    Friend WithEvents lblTotatsu432 As System.Windows.Forms.Label
    Friend WithEvents pnlGraph42 As System.Windows.Forms.Panel
    Friend WithEvents lblTotatsu423 As System.Windows.Forms.Label
    Friend WithEvents lblTotatsu421 As System.Windows.Forms.Label
    Friend WithEvents Panel36 As System.Windows.Forms.Panel
    Friend WithEvents lblGraph429 As System.Windows.Forms.Label
    Friend WithEvents lblGraph421 As System.Windows.Forms.Label
    Friend WithEvents lblGraph423 As System.Windows.Forms.Label
    Friend WithEvents lblGraph422 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents lblTotatsu429 As System.Windows.Forms.Label
    Friend WithEvents lblTotatsu422 As System.Windows.Forms.Label
    Friend WithEvents lblGraphKanten4 As System.Windows.Forms.Label
    Friend WithEvents pnlGraph41 As System.Windows.Forms.Panel
    Friend WithEvents lblTotatsu413 As System.Windows.Forms.Label
    Friend WithEvents Panel38 As System.Windows.Forms.Panel
    Friend WithEvents lblGraph419 As System.Windows.Forms.Label
    Friend WithEvents lblGraph411 As System.Windows.Forms.Label
    Friend WithEvents lblGraph413 As System.Windows.Forms.Label
    Friend WithEvents lblGraph412 As System.Windows.Forms.Label

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>
    ''' 画面の部品を作って並べる。上から 表示切替(Panel52)、表(FpSpread1)、観点ごとの棒グラフ4段。
    ''' 棒グラフは 観点g・学年n ごとの枠(外枠に到達率 lblTotatsu{g}{n}{1,2,3,9}、高さ68の内枠に棒 lblGraph{g}{n}{1,2,3,9})。
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.XlsCreator1 = New ComControl.ComExcel(Me.components)
        Me.FpSpread1 = New ComSpread.ComSpread()
        Me.FpSpread1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.Panel52 = New System.Windows.Forms.Panel()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.rdbHyouka = New System.Windows.Forms.RadioButton()
        Me.Label682 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.lblGraphKanten1 = New System.Windows.Forms.Label()
        Me.lblGraphKanten2 = New System.Windows.Forms.Label()
        Me.lblGraphKanten3 = New System.Windows.Forms.Label()
        Me.lblGraphKanten4 = New System.Windows.Forms.Label()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.Panel23 = New System.Windows.Forms.Panel()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.lblTotatsu111 = New System.Windows.Forms.Label()
        Me.lblTotatsu112 = New System.Windows.Forms.Label()
        Me.lblTotatsu113 = New System.Windows.Forms.Label()
        Me.lblTotatsu119 = New System.Windows.Forms.Label()
        Me.lblGraph111 = New System.Windows.Forms.Label()
        Me.lblGraph112 = New System.Windows.Forms.Label()
        Me.lblGraph113 = New System.Windows.Forms.Label()
        Me.lblGraph119 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblTotatsu121 = New System.Windows.Forms.Label()
        Me.lblTotatsu122 = New System.Windows.Forms.Label()
        Me.lblTotatsu123 = New System.Windows.Forms.Label()
        Me.lblTotatsu129 = New System.Windows.Forms.Label()
        Me.lblGraph121 = New System.Windows.Forms.Label()
        Me.lblGraph122 = New System.Windows.Forms.Label()
        Me.lblGraph123 = New System.Windows.Forms.Label()
        Me.lblGraph129 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.lblTotatsu131 = New System.Windows.Forms.Label()
        Me.lblTotatsu132 = New System.Windows.Forms.Label()
        Me.lblTotatsu133 = New System.Windows.Forms.Label()
        Me.lblTotatsu139 = New System.Windows.Forms.Label()
        Me.lblGraph131 = New System.Windows.Forms.Label()
        Me.lblGraph132 = New System.Windows.Forms.Label()
        Me.lblGraph133 = New System.Windows.Forms.Label()
        Me.lblGraph139 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.lblTotatsu141 = New System.Windows.Forms.Label()
        Me.lblTotatsu142 = New System.Windows.Forms.Label()
        Me.lblTotatsu143 = New System.Windows.Forms.Label()
        Me.lblTotatsu149 = New System.Windows.Forms.Label()
        Me.lblGraph141 = New System.Windows.Forms.Label()
        Me.lblGraph142 = New System.Windows.Forms.Label()
        Me.lblGraph143 = New System.Windows.Forms.Label()
        Me.lblGraph149 = New System.Windows.Forms.Label()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.lblTotatsu151 = New System.Windows.Forms.Label()
        Me.lblTotatsu152 = New System.Windows.Forms.Label()
        Me.lblTotatsu153 = New System.Windows.Forms.Label()
        Me.lblTotatsu159 = New System.Windows.Forms.Label()
        Me.lblGraph151 = New System.Windows.Forms.Label()
        Me.lblGraph152 = New System.Windows.Forms.Label()
        Me.lblGraph153 = New System.Windows.Forms.Label()
        Me.lblGraph159 = New System.Windows.Forms.Label()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.lblTotatsu161 = New System.Windows.Forms.Label()
        Me.lblTotatsu162 = New System.Windows.Forms.Label()
        Me.lblTotatsu163 = New System.Windows.Forms.Label()
        Me.lblTotatsu169 = New System.Windows.Forms.Label()
        Me.lblGraph161 = New System.Windows.Forms.Label()
        Me.lblGraph162 = New System.Windows.Forms.Label()
        Me.lblGraph163 = New System.Windows.Forms.Label()
        Me.lblGraph169 = New System.Windows.Forms.Label()
        Me.Label224 = New System.Windows.Forms.Label()
        Me.Panel25 = New System.Windows.Forms.Panel()
        Me.Panel26 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblTotatsu211 = New System.Windows.Forms.Label()
        Me.lblTotatsu212 = New System.Windows.Forms.Label()
        Me.lblTotatsu213 = New System.Windows.Forms.Label()
        Me.lblTotatsu219 = New System.Windows.Forms.Label()
        Me.lblGraph211 = New System.Windows.Forms.Label()
        Me.lblGraph212 = New System.Windows.Forms.Label()
        Me.lblGraph213 = New System.Windows.Forms.Label()
        Me.lblGraph219 = New System.Windows.Forms.Label()
        Me.Panel22 = New System.Windows.Forms.Panel()
        Me.Panel24 = New System.Windows.Forms.Panel()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.lblTotatsu221 = New System.Windows.Forms.Label()
        Me.lblTotatsu222 = New System.Windows.Forms.Label()
        Me.lblTotatsu223 = New System.Windows.Forms.Label()
        Me.lblTotatsu229 = New System.Windows.Forms.Label()
        Me.lblGraph221 = New System.Windows.Forms.Label()
        Me.lblGraph222 = New System.Windows.Forms.Label()
        Me.lblGraph223 = New System.Windows.Forms.Label()
        Me.lblGraph229 = New System.Windows.Forms.Label()
        Me.Panel20 = New System.Windows.Forms.Panel()
        Me.Panel21 = New System.Windows.Forms.Panel()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.lblTotatsu231 = New System.Windows.Forms.Label()
        Me.lblTotatsu232 = New System.Windows.Forms.Label()
        Me.lblTotatsu233 = New System.Windows.Forms.Label()
        Me.lblTotatsu239 = New System.Windows.Forms.Label()
        Me.lblGraph231 = New System.Windows.Forms.Label()
        Me.lblGraph232 = New System.Windows.Forms.Label()
        Me.lblGraph233 = New System.Windows.Forms.Label()
        Me.lblGraph239 = New System.Windows.Forms.Label()
        Me.Panel18 = New System.Windows.Forms.Panel()
        Me.Panel19 = New System.Windows.Forms.Panel()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.lblTotatsu241 = New System.Windows.Forms.Label()
        Me.lblTotatsu242 = New System.Windows.Forms.Label()
        Me.lblTotatsu243 = New System.Windows.Forms.Label()
        Me.lblTotatsu249 = New System.Windows.Forms.Label()
        Me.lblGraph241 = New System.Windows.Forms.Label()
        Me.lblGraph242 = New System.Windows.Forms.Label()
        Me.lblGraph243 = New System.Windows.Forms.Label()
        Me.lblGraph249 = New System.Windows.Forms.Label()
        Me.Panel16 = New System.Windows.Forms.Panel()
        Me.Panel17 = New System.Windows.Forms.Panel()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.lblTotatsu251 = New System.Windows.Forms.Label()
        Me.lblTotatsu252 = New System.Windows.Forms.Label()
        Me.lblTotatsu253 = New System.Windows.Forms.Label()
        Me.lblTotatsu259 = New System.Windows.Forms.Label()
        Me.lblGraph251 = New System.Windows.Forms.Label()
        Me.lblGraph252 = New System.Windows.Forms.Label()
        Me.lblGraph253 = New System.Windows.Forms.Label()
        Me.lblGraph259 = New System.Windows.Forms.Label()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.Panel15 = New System.Windows.Forms.Panel()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.lblTotatsu261 = New System.Windows.Forms.Label()
        Me.lblTotatsu262 = New System.Windows.Forms.Label()
        Me.lblTotatsu263 = New System.Windows.Forms.Label()
        Me.lblTotatsu269 = New System.Windows.Forms.Label()
        Me.lblGraph261 = New System.Windows.Forms.Label()
        Me.lblGraph262 = New System.Windows.Forms.Label()
        Me.lblGraph263 = New System.Windows.Forms.Label()
        Me.lblGraph269 = New System.Windows.Forms.Label()
        Me.Label242 = New System.Windows.Forms.Label()
        Me.Panel49 = New System.Windows.Forms.Panel()
        Me.Panel50 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblTotatsu311 = New System.Windows.Forms.Label()
        Me.lblTotatsu312 = New System.Windows.Forms.Label()
        Me.lblTotatsu313 = New System.Windows.Forms.Label()
        Me.lblTotatsu319 = New System.Windows.Forms.Label()
        Me.lblGraph311 = New System.Windows.Forms.Label()
        Me.lblGraph312 = New System.Windows.Forms.Label()
        Me.lblGraph313 = New System.Windows.Forms.Label()
        Me.lblGraph319 = New System.Windows.Forms.Label()
        Me.Panel47 = New System.Windows.Forms.Panel()
        Me.Panel48 = New System.Windows.Forms.Panel()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.lblTotatsu321 = New System.Windows.Forms.Label()
        Me.lblTotatsu322 = New System.Windows.Forms.Label()
        Me.lblTotatsu323 = New System.Windows.Forms.Label()
        Me.lblTotatsu329 = New System.Windows.Forms.Label()
        Me.lblGraph321 = New System.Windows.Forms.Label()
        Me.lblGraph322 = New System.Windows.Forms.Label()
        Me.lblGraph323 = New System.Windows.Forms.Label()
        Me.lblGraph329 = New System.Windows.Forms.Label()
        Me.Panel45 = New System.Windows.Forms.Panel()
        Me.Panel46 = New System.Windows.Forms.Panel()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.lblTotatsu331 = New System.Windows.Forms.Label()
        Me.lblTotatsu332 = New System.Windows.Forms.Label()
        Me.lblTotatsu333 = New System.Windows.Forms.Label()
        Me.lblTotatsu339 = New System.Windows.Forms.Label()
        Me.lblGraph331 = New System.Windows.Forms.Label()
        Me.lblGraph332 = New System.Windows.Forms.Label()
        Me.lblGraph333 = New System.Windows.Forms.Label()
        Me.lblGraph339 = New System.Windows.Forms.Label()
        Me.Panel43 = New System.Windows.Forms.Panel()
        Me.Panel44 = New System.Windows.Forms.Panel()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.lblTotatsu341 = New System.Windows.Forms.Label()
        Me.lblTotatsu342 = New System.Windows.Forms.Label()
        Me.lblTotatsu343 = New System.Windows.Forms.Label()
        Me.lblTotatsu349 = New System.Windows.Forms.Label()
        Me.lblGraph341 = New System.Windows.Forms.Label()
        Me.lblGraph342 = New System.Windows.Forms.Label()
        Me.lblGraph343 = New System.Windows.Forms.Label()
        Me.lblGraph349 = New System.Windows.Forms.Label()
        Me.Panel41 = New System.Windows.Forms.Panel()
        Me.Panel42 = New System.Windows.Forms.Panel()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.lblTotatsu351 = New System.Windows.Forms.Label()
        Me.lblTotatsu352 = New System.Windows.Forms.Label()
        Me.lblTotatsu353 = New System.Windows.Forms.Label()
        Me.lblTotatsu359 = New System.Windows.Forms.Label()
        Me.lblGraph351 = New System.Windows.Forms.Label()
        Me.lblGraph352 = New System.Windows.Forms.Label()
        Me.lblGraph353 = New System.Windows.Forms.Label()
        Me.lblGraph359 = New System.Windows.Forms.Label()
        Me.Panel39 = New System.Windows.Forms.Panel()
        Me.Panel40 = New System.Windows.Forms.Panel()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.lblTotatsu361 = New System.Windows.Forms.Label()
        Me.lblTotatsu362 = New System.Windows.Forms.Label()
        Me.lblTotatsu363 = New System.Windows.Forms.Label()
        Me.lblTotatsu369 = New System.Windows.Forms.Label()
        Me.lblGraph361 = New System.Windows.Forms.Label()
        Me.lblGraph362 = New System.Windows.Forms.Label()
        Me.lblGraph363 = New System.Windows.Forms.Label()
        Me.lblGraph369 = New System.Windows.Forms.Label()
        Me.Label352 = New System.Windows.Forms.Label()
        Me.Label354 = New System.Windows.Forms.Label()
        Me.Label355 = New System.Windows.Forms.Label()
        Me.Label356 = New System.Windows.Forms.Label()
        Me.pnlGraph41 = New System.Windows.Forms.Panel()
        Me.Panel38 = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblTotatsu411 = New System.Windows.Forms.Label()
        Me.lblTotatsu412 = New System.Windows.Forms.Label()
        Me.lblTotatsu413 = New System.Windows.Forms.Label()
        Me.lblTotatsu419 = New System.Windows.Forms.Label()
        Me.lblGraph411 = New System.Windows.Forms.Label()
        Me.lblGraph412 = New System.Windows.Forms.Label()
        Me.lblGraph413 = New System.Windows.Forms.Label()
        Me.lblGraph419 = New System.Windows.Forms.Label()
        Me.pnlGraph42 = New System.Windows.Forms.Panel()
        Me.Panel36 = New System.Windows.Forms.Panel()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.lblTotatsu421 = New System.Windows.Forms.Label()
        Me.lblTotatsu422 = New System.Windows.Forms.Label()
        Me.lblTotatsu423 = New System.Windows.Forms.Label()
        Me.lblTotatsu429 = New System.Windows.Forms.Label()
        Me.lblGraph421 = New System.Windows.Forms.Label()
        Me.lblGraph422 = New System.Windows.Forms.Label()
        Me.lblGraph423 = New System.Windows.Forms.Label()
        Me.lblGraph429 = New System.Windows.Forms.Label()
        Me.pnlGraph43 = New System.Windows.Forms.Panel()
        Me.Panel34 = New System.Windows.Forms.Panel()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.lblTotatsu431 = New System.Windows.Forms.Label()
        Me.lblTotatsu432 = New System.Windows.Forms.Label()
        Me.lblTotatsu433 = New System.Windows.Forms.Label()
        Me.lblTotatsu439 = New System.Windows.Forms.Label()
        Me.lblGraph431 = New System.Windows.Forms.Label()
        Me.lblGraph432 = New System.Windows.Forms.Label()
        Me.lblGraph433 = New System.Windows.Forms.Label()
        Me.lblGraph439 = New System.Windows.Forms.Label()
        Me.pnlGraph44 = New System.Windows.Forms.Panel()
        Me.Panel32 = New System.Windows.Forms.Panel()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.lblTotatsu441 = New System.Windows.Forms.Label()
        Me.lblTotatsu442 = New System.Windows.Forms.Label()
        Me.lblTotatsu443 = New System.Windows.Forms.Label()
        Me.lblTotatsu449 = New System.Windows.Forms.Label()
        Me.lblGraph441 = New System.Windows.Forms.Label()
        Me.lblGraph442 = New System.Windows.Forms.Label()
        Me.lblGraph443 = New System.Windows.Forms.Label()
        Me.lblGraph449 = New System.Windows.Forms.Label()
        Me.pnlGraph45 = New System.Windows.Forms.Panel()
        Me.Panel30 = New System.Windows.Forms.Panel()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.lblTotatsu451 = New System.Windows.Forms.Label()
        Me.lblTotatsu452 = New System.Windows.Forms.Label()
        Me.lblTotatsu453 = New System.Windows.Forms.Label()
        Me.lblTotatsu459 = New System.Windows.Forms.Label()
        Me.lblGraph451 = New System.Windows.Forms.Label()
        Me.lblGraph452 = New System.Windows.Forms.Label()
        Me.lblGraph453 = New System.Windows.Forms.Label()
        Me.lblGraph459 = New System.Windows.Forms.Label()
        Me.pnlGraph46 = New System.Windows.Forms.Panel()
        Me.Panel28 = New System.Windows.Forms.Panel()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.lblTotatsu461 = New System.Windows.Forms.Label()
        Me.lblTotatsu462 = New System.Windows.Forms.Label()
        Me.lblTotatsu463 = New System.Windows.Forms.Label()
        Me.lblTotatsu469 = New System.Windows.Forms.Label()
        Me.lblGraph461 = New System.Windows.Forms.Label()
        Me.lblGraph462 = New System.Windows.Forms.Label()
        Me.lblGraph463 = New System.Windows.Forms.Label()
        Me.lblGraph469 = New System.Windows.Forms.Label()
        Me.Label297 = New System.Windows.Forms.Label()
        Me.Label299 = New System.Windows.Forms.Label()
        Me.Label300 = New System.Windows.Forms.Label()
        Me.Label301 = New System.Windows.Forms.Label()
        CType(Me.FpSpread1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFill.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel52（表示の切替と凡例）
        '
        Me.Panel52.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label682, Me.RadioButton1, Me.rdbHyouka, Me.Label55, Me.Label51, Me.Label52, Me.Label53, Me.Label54})
        Me.Panel52.Location = New System.Drawing.Point(0, 0)
        Me.Panel52.Name = "Panel52"
        Me.Panel52.Size = New System.Drawing.Size(1090, 26)
        Me.Label682.Location = New System.Drawing.Point(0, 3)
        Me.Label682.Name = "Label682"
        Me.Label682.Size = New System.Drawing.Size(40, 20)
        Me.Label682.Text = "表示"
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(44, 2)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(90, 22)
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "達成率"
        Me.rdbHyouka.Location = New System.Drawing.Point(140, 2)
        Me.rdbHyouka.Name = "rdbHyouka"
        Me.rdbHyouka.Size = New System.Drawing.Size(150, 22)
        Me.rdbHyouka.Text = "評価（A・B・C）"
        Me.Label55.Location = New System.Drawing.Point(700, 3)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(130, 20)
        Me.Label55.Text = "グラフ（達成率）："
        Me.Label51.ForeColor = System.Drawing.Color.SkyBlue
        Me.Label51.Location = New System.Drawing.Point(832, 3)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(60, 20)
        Me.Label51.Text = "■１"
        Me.Label52.ForeColor = System.Drawing.Color.MediumSeaGreen
        Me.Label52.Location = New System.Drawing.Point(894, 3)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(60, 20)
        Me.Label52.Text = "■２"
        Me.Label53.ForeColor = System.Drawing.Color.Orange
        Me.Label53.Location = New System.Drawing.Point(956, 3)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(60, 20)
        Me.Label53.Text = "■３"
        Me.Label54.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label54.Location = New System.Drawing.Point(1018, 3)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(60, 20)
        Me.Label54.Text = "■年"
        '
        'FpSpread1（行0 学年、行1 学期、行2～5 観点。列0 観点名、列2から学年ごとに4列：3学期と学年）
        '
        Me.FpSpread1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpread1.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(1)
        Me.FpSpread1.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.FpSpread1.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.FpSpread1.Location = New System.Drawing.Point(0, 28)
        Me.FpSpread1.Name = "FpSpread1"
        Me.FpSpread1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread1_Sheet1})
        Me.FpSpread1.Size = New System.Drawing.Size(1090, 126)
        Me.FpSpread1.TabIndex = 2
        Me.FpSpread1_Sheet1.Reset()
        Me.FpSpread1_Sheet1.SheetName = "Sheet1"
        Me.FpSpread1_Sheet1.ColumnCount = 26
        Me.FpSpread1_Sheet1.RowCount = FIXED_ROWS + 4
        Me.FpSpread1_Sheet1.ColumnHeader.Visible = False
        Me.FpSpread1_Sheet1.RowHeader.Visible = False
        Me.FpSpread1_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.ReadOnly
        Me.FpSpread1_Sheet1.Columns(COL_Kanten).Width = 96
        Me.FpSpread1_Sheet1.Columns(1).Width = 4
        Me.FpSpread1_Sheet1.Columns(COL_Data, 25).Width = 41
        Me.FpSpread1_Sheet1.Rows(0, FIXED_ROWS + 3).Height = 20
        Me.FpSpread1_Sheet1.Cells(ROW_Gakunen, 0, ROW_Gaki, 25).BackColor = System.Drawing.Color.FromArgb(255, 242, 204)
        Me.FpSpread1_Sheet1.Cells(ROW_Gakunen, 0, ROW_Gaki, 25).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells(ROW_Gakunen, COL_Kanten).Value = "観点"
        Me.FpSpread1_Sheet1.AddSpanCell(ROW_Gakunen, COL_Kanten, 2, 1)
        For i As Integer = 0 To 5
            Me.FpSpread1_Sheet1.AddSpanCell(ROW_Gakunen, COL_Data + i * 4, 1, 4)
            Me.FpSpread1_Sheet1.Cells(ROW_Gakunen, COL_Data + i * 4).Value = StrConv((i + 1).ToString, VbStrConv.Wide) & "年"
            Me.FpSpread1_Sheet1.Cells(ROW_Gaki, COL_Data + i * 4 + 3).Value = "年"
        Next
        '
        '棒グラフの見出し
        '
        Me.Label68.Location = New System.Drawing.Point(0, 156)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(96, 20)
        Me.Label68.Text = "観点"
        Me.Label68.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label56.Location = New System.Drawing.Point(100, 156)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(160, 20)
        Me.Label56.Text = "１年"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label57.Location = New System.Drawing.Point(264, 156)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(160, 20)
        Me.Label57.Text = "２年"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label58.Location = New System.Drawing.Point(428, 156)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(160, 20)
        Me.Label58.Text = "３年"
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label59.Location = New System.Drawing.Point(592, 156)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(160, 20)
        Me.Label59.Text = "４年"
        Me.Label59.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label60.Location = New System.Drawing.Point(756, 156)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(160, 20)
        Me.Label60.Text = "５年"
        Me.Label60.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label61.Location = New System.Drawing.Point(920, 156)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(160, 20)
        Me.Label61.Text = "６年"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '観点1の棒グラフ（観点名と学年1～6の枠）
        '
        Me.lblGraphKanten1.Location = New System.Drawing.Point(0, 212)
        Me.lblGraphKanten1.Name = "lblGraphKanten1"
        Me.lblGraphKanten1.Size = New System.Drawing.Size(96, 20)
        Me.lblGraphKanten1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        SetGraphWaku(1, 1, Me.Panel14, Me.Panel23, Me.Label73, New Label() {Me.lblTotatsu111, Me.lblTotatsu112, Me.lblTotatsu113, Me.lblTotatsu119}, New Label() {Me.lblGraph111, Me.lblGraph112, Me.lblGraph113, Me.lblGraph119})
        SetGraphWaku(1, 2, Me.Panel3, Me.Panel4, Me.Label15, New Label() {Me.lblTotatsu121, Me.lblTotatsu122, Me.lblTotatsu123, Me.lblTotatsu129}, New Label() {Me.lblGraph121, Me.lblGraph122, Me.lblGraph123, Me.lblGraph129})
        SetGraphWaku(1, 3, Me.Panel7, Me.Panel8, Me.Label32, New Label() {Me.lblTotatsu131, Me.lblTotatsu132, Me.lblTotatsu133, Me.lblTotatsu139}, New Label() {Me.lblGraph131, Me.lblGraph132, Me.lblGraph133, Me.lblGraph139})
        SetGraphWaku(1, 4, Me.Panel5, Me.Panel6, Me.Label39, New Label() {Me.lblTotatsu141, Me.lblTotatsu142, Me.lblTotatsu143, Me.lblTotatsu149}, New Label() {Me.lblGraph141, Me.lblGraph142, Me.lblGraph143, Me.lblGraph149})
        SetGraphWaku(1, 5, Me.Panel11, Me.Panel12, Me.Label43, New Label() {Me.lblTotatsu151, Me.lblTotatsu152, Me.lblTotatsu153, Me.lblTotatsu159}, New Label() {Me.lblGraph151, Me.lblGraph152, Me.lblGraph153, Me.lblGraph159})
        SetGraphWaku(1, 6, Me.Panel9, Me.Panel10, Me.Label47, New Label() {Me.lblTotatsu161, Me.lblTotatsu162, Me.lblTotatsu163, Me.lblTotatsu169}, New Label() {Me.lblGraph161, Me.lblGraph162, Me.lblGraph163, Me.lblGraph169})
        Me.Label224.Visible = False : Me.Panel9.Controls.Add(Me.Label224)
        '
        '観点2の棒グラフ（観点名と学年1～6の枠）
        '
        Me.lblGraphKanten2.Location = New System.Drawing.Point(0, 307)
        Me.lblGraphKanten2.Name = "lblGraphKanten2"
        Me.lblGraphKanten2.Size = New System.Drawing.Size(96, 20)
        Me.lblGraphKanten2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        SetGraphWaku(2, 1, Me.Panel25, Me.Panel26, Me.Label4, New Label() {Me.lblTotatsu211, Me.lblTotatsu212, Me.lblTotatsu213, Me.lblTotatsu219}, New Label() {Me.lblGraph211, Me.lblGraph212, Me.lblGraph213, Me.lblGraph219})
        SetGraphWaku(2, 2, Me.Panel22, Me.Panel24, Me.Label19, New Label() {Me.lblTotatsu221, Me.lblTotatsu222, Me.lblTotatsu223, Me.lblTotatsu229}, New Label() {Me.lblGraph221, Me.lblGraph222, Me.lblGraph223, Me.lblGraph229})
        SetGraphWaku(2, 3, Me.Panel20, Me.Panel21, Me.Label33, New Label() {Me.lblTotatsu231, Me.lblTotatsu232, Me.lblTotatsu233, Me.lblTotatsu239}, New Label() {Me.lblGraph231, Me.lblGraph232, Me.lblGraph233, Me.lblGraph239})
        SetGraphWaku(2, 4, Me.Panel18, Me.Panel19, Me.Label40, New Label() {Me.lblTotatsu241, Me.lblTotatsu242, Me.lblTotatsu243, Me.lblTotatsu249}, New Label() {Me.lblGraph241, Me.lblGraph242, Me.lblGraph243, Me.lblGraph249})
        SetGraphWaku(2, 5, Me.Panel16, Me.Panel17, Me.Label44, New Label() {Me.lblTotatsu251, Me.lblTotatsu252, Me.lblTotatsu253, Me.lblTotatsu259}, New Label() {Me.lblGraph251, Me.lblGraph252, Me.lblGraph253, Me.lblGraph259})
        SetGraphWaku(2, 6, Me.Panel13, Me.Panel15, Me.Label48, New Label() {Me.lblTotatsu261, Me.lblTotatsu262, Me.lblTotatsu263, Me.lblTotatsu269}, New Label() {Me.lblGraph261, Me.lblGraph262, Me.lblGraph263, Me.lblGraph269})
        Me.Label242.Visible = False : Me.Panel13.Controls.Add(Me.Label242)
        '
        '観点3の棒グラフ（観点名と学年1～6の枠）
        '
        Me.lblGraphKanten3.Location = New System.Drawing.Point(0, 402)
        Me.lblGraphKanten3.Name = "lblGraphKanten3"
        Me.lblGraphKanten3.Size = New System.Drawing.Size(96, 20)
        Me.lblGraphKanten3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        SetGraphWaku(3, 1, Me.Panel49, Me.Panel50, Me.Label9, New Label() {Me.lblTotatsu311, Me.lblTotatsu312, Me.lblTotatsu313, Me.lblTotatsu319}, New Label() {Me.lblGraph311, Me.lblGraph312, Me.lblGraph313, Me.lblGraph319})
        SetGraphWaku(3, 2, Me.Panel47, Me.Panel48, Me.Label21, New Label() {Me.lblTotatsu321, Me.lblTotatsu322, Me.lblTotatsu323, Me.lblTotatsu329}, New Label() {Me.lblGraph321, Me.lblGraph322, Me.lblGraph323, Me.lblGraph329})
        SetGraphWaku(3, 3, Me.Panel45, Me.Panel46, Me.Label34, New Label() {Me.lblTotatsu331, Me.lblTotatsu332, Me.lblTotatsu333, Me.lblTotatsu339}, New Label() {Me.lblGraph331, Me.lblGraph332, Me.lblGraph333, Me.lblGraph339})
        SetGraphWaku(3, 4, Me.Panel43, Me.Panel44, Me.Label41, New Label() {Me.lblTotatsu341, Me.lblTotatsu342, Me.lblTotatsu343, Me.lblTotatsu349}, New Label() {Me.lblGraph341, Me.lblGraph342, Me.lblGraph343, Me.lblGraph349})
        SetGraphWaku(3, 5, Me.Panel41, Me.Panel42, Me.Label45, New Label() {Me.lblTotatsu351, Me.lblTotatsu352, Me.lblTotatsu353, Me.lblTotatsu359}, New Label() {Me.lblGraph351, Me.lblGraph352, Me.lblGraph353, Me.lblGraph359})
        SetGraphWaku(3, 6, Me.Panel39, Me.Panel40, Me.Label49, New Label() {Me.lblTotatsu361, Me.lblTotatsu362, Me.lblTotatsu363, Me.lblTotatsu369}, New Label() {Me.lblGraph361, Me.lblGraph362, Me.lblGraph363, Me.lblGraph369})
        Me.Label352.Visible = False : Me.Panel39.Controls.Add(Me.Label352)
        Me.Label354.Visible = False : Me.Panel39.Controls.Add(Me.Label354)
        Me.Label355.Visible = False : Me.Panel39.Controls.Add(Me.Label355)
        Me.Label356.Visible = False : Me.Panel39.Controls.Add(Me.Label356)
        '
        '観点4の棒グラフ（観点名と学年1～6の枠）
        '
        Me.lblGraphKanten4.Location = New System.Drawing.Point(0, 497)
        Me.lblGraphKanten4.Name = "lblGraphKanten4"
        Me.lblGraphKanten4.Size = New System.Drawing.Size(96, 20)
        Me.lblGraphKanten4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        SetGraphWaku(4, 1, Me.pnlGraph41, Me.Panel38, Me.Label13, New Label() {Me.lblTotatsu411, Me.lblTotatsu412, Me.lblTotatsu413, Me.lblTotatsu419}, New Label() {Me.lblGraph411, Me.lblGraph412, Me.lblGraph413, Me.lblGraph419})
        SetGraphWaku(4, 2, Me.pnlGraph42, Me.Panel36, Me.Label27, New Label() {Me.lblTotatsu421, Me.lblTotatsu422, Me.lblTotatsu423, Me.lblTotatsu429}, New Label() {Me.lblGraph421, Me.lblGraph422, Me.lblGraph423, Me.lblGraph429})
        SetGraphWaku(4, 3, Me.pnlGraph43, Me.Panel34, Me.Label38, New Label() {Me.lblTotatsu431, Me.lblTotatsu432, Me.lblTotatsu433, Me.lblTotatsu439}, New Label() {Me.lblGraph431, Me.lblGraph432, Me.lblGraph433, Me.lblGraph439})
        SetGraphWaku(4, 4, Me.pnlGraph44, Me.Panel32, Me.Label42, New Label() {Me.lblTotatsu441, Me.lblTotatsu442, Me.lblTotatsu443, Me.lblTotatsu449}, New Label() {Me.lblGraph441, Me.lblGraph442, Me.lblGraph443, Me.lblGraph449})
        SetGraphWaku(4, 5, Me.pnlGraph45, Me.Panel30, Me.Label46, New Label() {Me.lblTotatsu451, Me.lblTotatsu452, Me.lblTotatsu453, Me.lblTotatsu459}, New Label() {Me.lblGraph451, Me.lblGraph452, Me.lblGraph453, Me.lblGraph459})
        SetGraphWaku(4, 6, Me.pnlGraph46, Me.Panel28, Me.Label50, New Label() {Me.lblTotatsu461, Me.lblTotatsu462, Me.lblTotatsu463, Me.lblTotatsu469}, New Label() {Me.lblGraph461, Me.lblGraph462, Me.lblGraph463, Me.lblGraph469})
        Me.Label297.Visible = False : Me.pnlGraph46.Controls.Add(Me.Label297)
        Me.Label299.Visible = False : Me.pnlGraph46.Controls.Add(Me.Label299)
        Me.Label300.Visible = False : Me.pnlGraph46.Controls.Add(Me.Label300)
        Me.Label301.Visible = False : Me.pnlGraph46.Controls.Add(Me.Label301)
        '
        'pnlFill
        '
        Me.pnlFill.Controls.AddRange(New System.Windows.Forms.Control() {Me.Panel52, Me.FpSpread1, Me.Label68, Me.Label56, Me.Label57, Me.Label58, Me.Label59, Me.Label60, Me.Label61})
        Me.pnlFill.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblGraphKanten1, Me.Panel14, Me.Panel3, Me.Panel7, Me.Panel5, Me.Panel11, Me.Panel9})
        Me.pnlFill.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblGraphKanten2, Me.Panel25, Me.Panel22, Me.Panel20, Me.Panel18, Me.Panel16, Me.Panel13})
        Me.pnlFill.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblGraphKanten3, Me.Panel49, Me.Panel47, Me.Panel45, Me.Panel43, Me.Panel41, Me.Panel39})
        Me.pnlFill.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblGraphKanten4, Me.pnlGraph41, Me.pnlGraph42, Me.pnlGraph43, Me.pnlGraph44, Me.pnlGraph45, Me.pnlGraph46})
        '
        'F_GakunenSeiseki（メニュー番号なし。タイトルは Excel のシート名と同じ）
        '
        Me.ClientSize = New System.Drawing.Size(1140, 690)
        Me.Name = "F_GakunenSeiseki"
        Me.Title = "成績推移シート【学年別】"
        Me.全校管理 = True
        Me.全校年度コンボ使用 = True
        Me.全面使用 = True
        Me.印刷ボタン = ComControl.ComHimaFormB.印刷種類.通常
        Me.学期コンボ種類 = ComControl.ComHimaFormB.学期種類.なし
        Me.学級コンボ使用 = False
        Me.学級情報使用 = False
        Me.社会表示 = True
        Me.算数表示 = True
        Me.理科表示 = True
        'テストのある教科（国語・社会・算数・理科、外国語は 2020 年度から：年度を変えると OnPreNendoChanged が決める）
        Me.生活表示 = False
        Me.音楽表示 = False
        Me.図工表示 = False
        Me.家庭表示 = False
        Me.体育表示 = False
        Me.外国語表示 = True
        CType(Me.FpSpread1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFill.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    ''' <summary>
    ''' 観点 g・学年 n の棒グラフの枠を並べる。外枠(160×92)の上に到達率、高さ 68 の内枠に棒(下端 y=68、高さは SetGraphHeight)、
    ''' 内枠の下に基準線。ラベル名は ProcSearch の Controls.Find に合わせて lblTotatsu{g}{n}{学期} / lblGraph{g}{n}{学期}（学期 1,2,3,9）。
    ''' </summary>
    Private Sub SetGraphWaku(ByVal g As Integer, ByVal n As Integer, ByVal pnlWaku As Panel, ByVal pnlGraph As Panel, ByVal lblLine As Label, ByVal lblTotatsu() As Label, ByVal lblGraph() As Label)
        Dim intTerms() As Integer = {1, 2, 3, 9}
        Dim colors() As Color = {Color.SkyBlue, Color.MediumSeaGreen, Color.Orange, Color.RoyalBlue}
        pnlWaku.BorderStyle = BorderStyle.FixedSingle
        pnlWaku.Location = New Point(100 + (n - 1) * 164, 176 + (g - 1) * 95)
        pnlWaku.Size = New Size(160, 92)
        pnlGraph.Location = New Point(0, 18)
        pnlGraph.Size = New Size(158, 68)
        lblLine.BackColor = Color.Gray
        lblLine.Location = New Point(0, 86)
        lblLine.Size = New Size(158, 1)
        For k As Integer = 0 To 3
            lblTotatsu(k).Name = "lblTotatsu" & g & n & intTerms(k)
            lblTotatsu(k).Font = New Font("ＭＳ ゴシック", 8.25!)
            lblTotatsu(k).Location = New Point(2 + k * 39, 1)
            lblTotatsu(k).Size = New Size(38, 17)
            lblTotatsu(k).TextAlign = ContentAlignment.BottomCenter
            lblTotatsu(k).Visible = False
            lblGraph(k).Name = "lblGraph" & g & n & intTerms(k)
            lblGraph(k).BackColor = colors(k)
            lblGraph(k).Location = New Point(11 + k * 39, 68)
            lblGraph(k).Size = New Size(18, 0)
            lblGraph(k).Visible = False
        Next
        pnlGraph.Controls.AddRange(lblGraph)
        pnlWaku.Controls.AddRange(lblTotatsu)
        pnlWaku.Controls.AddRange(New Control() {pnlGraph, lblLine})
    End Sub

End Class
