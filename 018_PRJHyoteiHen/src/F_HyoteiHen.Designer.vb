Partial Class F_HyoteiHen
    Inherits ComControl.ComHimaFormC

    '''<summary>
    '''デザイナーサポートに必要なメソッドです。このメソッドの内容を
    '''コード エディターで変更しないでください。
    '''</summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim CultureInfo1 As System.Globalization.CultureInfo
        Dim Cell_Renderer1, Cell_Renderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim Cell_Renderer3 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim Cell_Renderer4 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim InputMap1, InputMap2, InputMap3, InputMap4 As FarPoint.Win.Spread.InputMap
        Dim LineBorder_Renderer1, LineBorder_Renderer2, LineBorder_Renderer3, LineBorder_Renderer4, LineBorder_Renderer5, LineBorder_Renderer6, LineBorder_Renderer7, LineBorder_Renderer8 As FarPoint.Win.LineBorder
        Dim LineBorder_Renderer9, LineBorder_Renderer10, LineBorder_Renderer11, LineBorder_Renderer12, LineBorder_Renderer13, LineBorder_Renderer14, LineBorder_Renderer15, LineBorder_Renderer16 As FarPoint.Win.LineBorder
        Dim LineBorder_Renderer17, LineBorder_Renderer18, LineBorder_Renderer19, LineBorder_Renderer20, LineBorder_Renderer21, LineBorder_Renderer22, LineBorder_Renderer23, LineBorder_Renderer24 As FarPoint.Win.LineBorder
        Dim LineBorder_Renderer25 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder_Renderer26 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder_Renderer27 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder_Renderer28 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder_Renderer29 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder_Renderer30 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder_Renderer31 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder_Renderer32 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder_Renderer33 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder_Renderer34 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder_Renderer35 As FarPoint.Win.LineBorder
        Dim LineBorder_Renderer36 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder_Renderer37 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder_Renderer38 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder_Renderer39 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder_Renderer40 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer41 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer42 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer43 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer44 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer45 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer46 As FarPoint.Win.LineBorder
        Dim LineBorder_Renderer47 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer48 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer49 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer50 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer51 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer52 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer53 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer54 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer55 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer56 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer57 As FarPoint.Win.LineBorder
        Dim LineBorder_Renderer58 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer59 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer60 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer61 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer62 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer63 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer64 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer65 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer66 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer67 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer68 As FarPoint.Win.LineBorder
        Dim LineBorder_Renderer69 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer70 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer71 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer72 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer73 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer74 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer75 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer76 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer77 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer78 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer79 As FarPoint.Win.LineBorder
        Dim LineBorder_Renderer80 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer81 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer82 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer83 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer84 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer85 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer86 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer87 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer88 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer89 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer90 As FarPoint.Win.LineBorder
        Dim LineBorder_Renderer91 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer92 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer93 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer94 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer95 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer96 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer97 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer98 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer99 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer100 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer101 As FarPoint.Win.LineBorder
        Dim LineBorder_Renderer102 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer103 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer104 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer105 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer106 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer107 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer108 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer109 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer110 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer111 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer112, LineBorder_Renderer113 As FarPoint.Win.LineBorder
        Dim LineBorder_Renderer114 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer115 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer116 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer117 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer118 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer119 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer120 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer121 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer122 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer123 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer124 As FarPoint.Win.LineBorder
        Dim LineBorder_Renderer125 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer126 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer127 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer128 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer129 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer130 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer131 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer132 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer133 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer134 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer135 As FarPoint.Win.LineBorder
        Dim LineBorder_Renderer136 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer137 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer138 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer139 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer140 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer141 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer142 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer143 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer144 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer145 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer146 As FarPoint.Win.LineBorder
        Dim LineBorder_Renderer147 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer148 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer149 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer150 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer151 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer152 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer153 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer154 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer155 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Cell_Renderer1 = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Cell_Renderer2 = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        CultureInfo1 = New System.Globalization.CultureInfo("ja-JP", false)
        LineBorder_Renderer1 = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        LineBorder_Renderer112 = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder_Renderer156, LineBorder_Renderer157, LineBorder_Renderer158, LineBorder_Renderer159, LineBorder_Renderer160, LineBorder_Renderer161 As FarPoint.Win.LineBorder
        Dim LineBorder_Renderer162 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder_Renderer163, LineBorder_Renderer164, LineBorder_Renderer165, LineBorder_Renderer166, LineBorder_Renderer167, LineBorder_Renderer168, LineBorder_Renderer169, LineBorder_Renderer170, LineBorder_Renderer171, LineBorder_Renderer172 As FarPoint.Win.LineBorder
        Dim LineBorder_Renderer173 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder_Renderer174, LineBorder_Renderer175, LineBorder_Renderer176, LineBorder_Renderer177, LineBorder_Renderer178, LineBorder_Renderer179, LineBorder_Renderer180, LineBorder_Renderer181, LineBorder_Renderer182, LineBorder_Renderer183 As FarPoint.Win.LineBorder
        Dim LineBorder_Renderer184 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder_Renderer185, LineBorder_Renderer186, LineBorder_Renderer187, LineBorder_Renderer188, LineBorder_Renderer189, LineBorder_Renderer190, LineBorder_Renderer191, LineBorder_Renderer192, LineBorder_Renderer193, LineBorder_Renderer194 As FarPoint.Win.LineBorder
        Dim LineBorder_Renderer195 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder_Renderer196, LineBorder_Renderer197, LineBorder_Renderer198, LineBorder_Renderer199, LineBorder_Renderer200, LineBorder_Renderer201, LineBorder_Renderer202, LineBorder_Renderer203, LineBorder_Renderer204, LineBorder_Renderer205 As FarPoint.Win.LineBorder
        Dim LineBorder_Renderer206 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder_Renderer207, LineBorder_Renderer208, LineBorder_Renderer209, LineBorder_Renderer210, LineBorder_Renderer211, LineBorder_Renderer212, LineBorder_Renderer213, LineBorder_Renderer214, LineBorder_Renderer215, LineBorder_Renderer216 As FarPoint.Win.LineBorder
        Dim LineBorder_Renderer217 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder_Renderer218, LineBorder_Renderer219, LineBorder_Renderer220, LineBorder_Renderer221, LineBorder_Renderer222, LineBorder_Renderer223, LineBorder_Renderer224, LineBorder_Renderer225, LineBorder_Renderer226, LineBorder_Renderer227 As FarPoint.Win.LineBorder
        Dim LineBorder_Renderer228 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        LineBorder_Renderer2 = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        LineBorder_Renderer13 = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        LineBorder_Renderer24 = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        LineBorder_Renderer35 = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        LineBorder_Renderer46 = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        LineBorder_Renderer57 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer68 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer79 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer90 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer101 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer113 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer124 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer135 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer146 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer156 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer157 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer158 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer159 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer160 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer161 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer163 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer164 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer165 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer166 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer167 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer168 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer169 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer170 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer171 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer172 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer174 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer175 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer176 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer177 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer178 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer179 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer180 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer181 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer182 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer183 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer185 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer186 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer187 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer188 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer189 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer190 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer191 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer192 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer193 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer194 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer196 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer197 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer198 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer199 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer200 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer201 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer202 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer203 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer204 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer205 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer207 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer208 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer209 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer210 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer211 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer212 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer213 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer214 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer215 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer216 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer218 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer219 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer220 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer221 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer222 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer223 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer224 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer225 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer226 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer227 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer229 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer230 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer231 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer232 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer233 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer234 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer235 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer236 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer237 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim LineBorder_Renderer238 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer3 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer4 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer5 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer6 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer7 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer8 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer9 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer10 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer11 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer12 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer14 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer15 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer16 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer17 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer18 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer19 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer20 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer21 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer22 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        LineBorder_Renderer23 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lstJido = New ComControl.ComListJido()
        Me.btnClear = New ComControl.ComHimaButton()
        Me.btnPasteHyoka = New ComControl.ComHimaButton()
        Me.btnPasteAyumi = New ComControl.ComHimaButton()
        Me.btnFncHyotei = New ComControl.ComHimaButton()
        Me.btnAllInput = New ComControl.ComHimaButton()
        Me.FpSpread1 = New ComSpread.ComSpread()
        Me.FpSpread1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.FpSpread2 = New ComSpread.ComSpread()
        Me.FpSpread2_Sheet1 = New FarPoint.Win.Spread.SheetView()
        InputMap2 = New FarPoint.Win.Spread.InputMap()
        InputMap1 = New FarPoint.Win.Spread.InputMap()
        InputMap4 = New FarPoint.Win.Spread.InputMap()
        InputMap3 = New FarPoint.Win.Spread.InputMap()
        Me.pnlRight.SuspendLayout
        Me.pnlFill.SuspendLayout
        Me.pnlBase.SuspendLayout
        CType(Me.picSubject6,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.picSubject7,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.picSubject8,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.picSubject4,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.picSubject9,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.picSubject1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.picSubject2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.picSubject3,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.picSubject5,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.FpSpread1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.FpSpread1_Sheet1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.FpSpread2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.FpSpread2_Sheet1,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'pnlRight
        '
        Me.pnlRight.ArrangeValue = 10
        Me.pnlRight.Controls.Add(Me.btnAllInput)
        Me.pnlRight.Controls.Add(Me.btnFncHyotei)
        Me.pnlRight.Controls.Add(Me.btnPasteAyumi)
        Me.pnlRight.Controls.Add(Me.btnPasteHyoka)
        Me.pnlRight.Controls.Add(Me.btnClear)
        '
        'btnCancel
        '
        Me.btnCancel.ImageName = "上書きボタン"
        Me.btnCancel.Location = New System.Drawing.Point(850, 12)
        Me.btnCancel.Size = New System.Drawing.Size(98, 33)
        '
        'pnlFill
        '
        Me.pnlFill.Controls.Add(Me.FpSpread2)
        Me.pnlFill.Controls.Add(Me.FpSpread1)
        Me.pnlFill.Controls.Add(Me.lstJido)
        '
        'cmbSubject
        '
        Me.cmbSubject.Location = New System.Drawing.Point(168, 7)
        '
        'btnExcel
        '
        Me.btnExcel.Location = New System.Drawing.Point(744, 7)
        '
        'btnPrint
        '
        Me.btnPrint.ImageName = "通知表の印刷"
        Me.btnPrint.Location = New System.Drawing.Point(726, 7)
        Me.btnPrint.Size = New System.Drawing.Size(141, 33)
        '
        'pnlUndoRedo
        '
        Me.pnlUndoRedo.Location = New System.Drawing.Point(1043, 65)
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label7.Location = New System.Drawing.Point(10, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(472, 23)
        Me.Label7.TabIndex = 1463
        Me.Label7.Text = "児童を選択して、総合的な学習の評価を入力してください。"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.AutoSize = true
        Me.Label8.Location = New System.Drawing.Point(811, 7)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(93, 12)
        Me.Label8.TabIndex = 1516
        Me.Label8.Text = "にリンクしています。"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label9
        '
        Me.Label9.AutoSize = true
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.Location = New System.Drawing.Point(762, 7)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(53, 12)
        Me.Label9.TabIndex = 1514
        Me.Label9.Text = "指導要録"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label10
        '
        Me.Label10.AutoSize = true
        Me.Label10.Location = New System.Drawing.Point(663, 7)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(103, 12)
        Me.Label10.TabIndex = 1517
        Me.Label10.Text = "で貼り付けできます。"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label14
        '
        Me.Label14.AutoSize = true
        Me.Label14.ForeColor = System.Drawing.Color.Red
        Me.Label14.Location = New System.Drawing.Point(625, 7)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(41, 12)
        Me.Label14.TabIndex = 1513
        Me.Label14.Text = "通知表"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label15
        '
        Me.Label15.AutoSize = true
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(610, 7)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(17, 12)
        Me.Label15.TabIndex = 1515
        Me.Label15.Text = "※"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lstJido
        '
        Me.lstJido.Location = New System.Drawing.Point(2, 2)
        Me.lstJido.Margin = New System.Windows.Forms.Padding(10)
        Me.lstJido.Name = "lstJido"
        Me.lstJido.SelectedIndex = -1
        Me.lstJido.SelectedValue = ""
        Me.lstJido.Size = New System.Drawing.Size(160, 552)
        Me.lstJido.TabIndex = 0
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.Color.Transparent
        Me.btnClear.ImageName = "クリア"
        Me.btnClear.Location = New System.Drawing.Point(14, 0)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(185, 33)
        Me.btnClear.TabIndex = 0
        '
        'btnPasteHyoka
        '
        Me.btnPasteHyoka.BackColor = System.Drawing.Color.Transparent
        Me.btnPasteHyoka.Caption = "テスト・補助簿$の評価の貼り付け"
        Me.btnPasteHyoka.CaptionOffsetY = -4
        Me.btnPasteHyoka.CaptionPosition = -1
        Me.btnPasteHyoka.Font = New System.Drawing.Font("メイリオ", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.btnPasteHyoka.ForeColor = System.Drawing.Color.White
        Me.btnPasteHyoka.ImageName = "B_blue"
        Me.btnPasteHyoka.Location = New System.Drawing.Point(13, 42)
        Me.btnPasteHyoka.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.btnPasteHyoka.Name = "btnPasteHyoka"
        Me.btnPasteHyoka.Size = New System.Drawing.Size(185, 33)
        Me.btnPasteHyoka.TabIndex = 1
        '
        'btnPasteAyumi
        '
        Me.btnPasteAyumi.BackColor = System.Drawing.Color.Transparent
        Me.btnPasteAyumi.ImageName = "B_通知表の評価評定を貼り付け"
        Me.btnPasteAyumi.Location = New System.Drawing.Point(14, 86)
        Me.btnPasteAyumi.Name = "btnPasteAyumi"
        Me.btnPasteAyumi.Size = New System.Drawing.Size(185, 33)
        Me.btnPasteAyumi.TabIndex = 2
        '
        'btnFncHyotei
        '
        Me.btnFncHyotei.BackColor = System.Drawing.Color.Transparent
        Me.btnFncHyotei.ImageName = "B_評定の設定"
        Me.btnFncHyotei.Location = New System.Drawing.Point(14, 129)
        Me.btnFncHyotei.Name = "btnFncHyotei"
        Me.btnFncHyotei.Size = New System.Drawing.Size(185, 33)
        Me.btnFncHyotei.TabIndex = 3
        '
        'btnAllInput
        '
        Me.btnAllInput.BackColor = System.Drawing.Color.Transparent
        Me.btnAllInput.ImageName = "B_一覧表入力"
        Me.btnAllInput.Location = New System.Drawing.Point(14, 533)
        Me.btnAllInput.Name = "btnAllInput"
        Me.btnAllInput.Size = New System.Drawing.Size(185, 33)
        Me.btnAllInput.TabIndex = 4
        '
        'FpSpread1
        '
        Me.FpSpread1.AccessibleDescription = "FpSpread1, Sheet1, Row 0, Column 0, 教科"
        Me.FpSpread1.AllowUserToTouchZoom = false
        Me.FpSpread1.AllowUserZoom = false
        Me.FpSpread1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top  _
            Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.FpSpread1.BackColor = System.Drawing.Color.LightYellow
        Me.FpSpread1.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpread1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpread1.CellModified = false
        Me.FpSpread1.ClipboardPasteFlg = true
        Me.FpSpread1.ColumnsFromExcel = 2
        Me.FpSpread1.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread1.DownKeyAction = ComSpread.ComSpread.移動方向.Next
        Me.FpSpread1.EditCell = Nothing
        Me.FpSpread1.EditModePermanent = true
        Me.FpSpread1.EditModeReplace = true
        Me.FpSpread1.EnterKeyAction = ComSpread.ComSpread.移動方向.Next
        Me.FpSpread1.EnterMove = true
        Me.FpSpread1.ExcelPaste = false
        Me.FpSpread1.FirstExecActionH = ComSpread.ComSpread.先頭セルアクション.None
        Me.FpSpread1.FirstExecActionV = ComSpread.ComSpread.先頭セルアクション.None
        Me.FpSpread1.FocusRenderer = New FarPoint.Win.Spread.SolidFocusIndicatorRenderer(System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer)), 1)
        Me.FpSpread1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!)
        Me.FpSpread1.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread1.HorizontalScrollBar.Name = ""
        Me.FpSpread1.HorizontalScrollBar.Renderer = Cell_Renderer3
        Me.FpSpread1.HorizontalScrollBar.TabIndex = 0
        Me.FpSpread1.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpread1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1.LastExecActionH = ComSpread.ComSpread.最終セルアクション.None
        Me.FpSpread1.LastExecActionV = ComSpread.ComSpread.最終セルアクション.None
        Me.FpSpread1.Location = New System.Drawing.Point(169, 3)
        Me.FpSpread1.MoveCellAction = ComSpread.ComSpread.カーソル方向.CellAction
        Me.FpSpread1.Name = "FpSpread1"
        Me.FpSpread1.PairSpread = Nothing
        Me.FpSpread1.PanningMode = FarPoint.Win.Spread.SpreadPanningMode.Disabled
        Me.FpSpread1.PasteFromExcel = true
        Me.FpSpread1.PasteNextSpread = Nothing
        Me.FpSpread1.PasteValidateFlg = true
        Me.FpSpread1.RetainSelectionBlock = false
        Me.FpSpread1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread1.ScrollBarControl = true
        Me.FpSpread1.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpread1.SetContextMenu = true
        Me.FpSpread1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread1_Sheet1})
        Me.FpSpread1.ShiftTabKeyAction = ComSpread.ComSpread.移動方向.Prev
        Me.FpSpread1.ShowGrippersInEditingStatus = false
        Me.FpSpread1.Size = New System.Drawing.Size(344, 342)
        Me.FpSpread1.SubjectWordWrapEndRow = Nothing
        Me.FpSpread1.SubjectWordWrapPairMoveRow = -1
        Me.FpSpread1.SubjectWordWrapStaRow = Nothing
        Me.FpSpread1.TabIndex = 1
        Me.FpSpread1.TabKeyAction = ComSpread.ComSpread.移動方向.Next
        Me.FpSpread1.TangenWordWrapEndColumn = Nothing
        Me.FpSpread1.TangenWordWrapStaColumn = Nothing
        Me.FpSpread1.UpKeyAction = ComSpread.ComSpread.移動方向.Up
        Me.FpSpread1.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread1.VerticalScrollBar.Name = ""
        Me.FpSpread1.VerticalScrollBar.Renderer = Cell_Renderer4
        Me.FpSpread1.VerticalScrollBar.TabIndex = 3
        Me.FpSpread1.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        InputMap2.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.C, System.Windows.Forms.Keys.Control),FarPoint.Win.Spread.SpreadActions.ClipboardCopyAsStringSkipHidden)
        Me.FpSpread1.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap2)
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Enter, System.Windows.Forms.Keys.None),"CustomSimpleActionNextEnter")
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.None),"CustomSimpleActionNextDown")
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.None),"CustomSimpleActionNextUp")
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.None),"CustomSimpleActionNextTab")
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.Shift),"CustomSimpleActionNextShiftTab")
        Me.FpSpread1.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap1)
        Me.FpSpread1.SetViewportLeftColumn(0, 0, 5)
        Me.FpSpread1.SetViewportTopRow(0, 0, 2)
        Me.FpSpread1.SetActiveViewport(0, -1, -1)
        '
        'FpSpread1_Sheet1
        '
        Me.FpSpread1_Sheet1.Reset
        Me.FpSpread1_Sheet1.SheetName = "Sheet1"
        Me.FpSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '
        'FpSpread1_Sheet1
        '
        Me.FpSpread1_Sheet1.ColumnCount = 7
        Me.FpSpread1_Sheet1.ColumnFooter.RowCount = 0
        Me.FpSpread1_Sheet1.RowCount = 17
        '
        'FpSpread1_Sheet1
        '
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).Border = LineBorder_Renderer25
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 10!, System.Drawing.FontStyle.Bold)
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110,Byte),Integer), CType(CType(90,Byte),Integer), CType(CType(75,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).RowSpan = 2
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).Value = "教科"
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).Border = LineBorder_Renderer26
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 10!, System.Drawing.FontStyle.Bold)
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110,Byte),Integer), CType(CType(90,Byte),Integer), CType(CType(75,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone,System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread1_Sheet1.Cells.Get(0, 1).ParseFormatInfo,System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).ParseFormatString = "n"
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).RowSpan = 2
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).Border = LineBorder_Renderer27
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).Font = New System.Drawing.Font("ＭＳ ゴシック", 10!, System.Drawing.FontStyle.Bold)
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110,Byte),Integer), CType(CType(90,Byte),Integer), CType(CType(75,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone,System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread1_Sheet1.Cells.Get(0, 2).ParseFormatInfo,System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).ParseFormatString = "n"
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).Border = LineBorder_Renderer28
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).Font = New System.Drawing.Font("ＭＳ ゴシック", 10!, System.Drawing.FontStyle.Bold)
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110,Byte),Integer), CType(CType(90,Byte),Integer), CType(CType(75,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone,System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread1_Sheet1.Cells.Get(0, 3).ParseFormatInfo,System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).ParseFormatString = "n"
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).Border = LineBorder_Renderer29
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).Font = New System.Drawing.Font("ＭＳ ゴシック", 10!, System.Drawing.FontStyle.Bold)
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110,Byte),Integer), CType(CType(90,Byte),Integer), CType(CType(75,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone,System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread1_Sheet1.Cells.Get(0, 4).ParseFormatInfo,System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).ParseFormatString = "n"
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).Border = LineBorder_Renderer30
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).Font = New System.Drawing.Font("ＭＳ ゴシック", 10!, System.Drawing.FontStyle.Bold)
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110,Byte),Integer), CType(CType(90,Byte),Integer), CType(CType(75,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone,System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread1_Sheet1.Cells.Get(0, 5).ParseFormatInfo,System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).ParseFormatString = "n"
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).Border = LineBorder_Renderer31
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).Font = New System.Drawing.Font("ＭＳ ゴシック", 10!, System.Drawing.FontStyle.Bold)
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110,Byte),Integer), CType(CType(90,Byte),Integer), CType(CType(75,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).RowSpan = 2
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).Value = "評定"
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).Border = LineBorder_Renderer32
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 10!, System.Drawing.FontStyle.Bold)
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110,Byte),Integer), CType(CType(90,Byte),Integer), CType(CType(75,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone,System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread1_Sheet1.Cells.Get(1, 0).ParseFormatInfo,System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).ParseFormatString = "n"
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).Border = LineBorder_Renderer33
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 10!, System.Drawing.FontStyle.Bold)
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110,Byte),Integer), CType(CType(90,Byte),Integer), CType(CType(75,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone,System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread1_Sheet1.Cells.Get(1, 1).ParseFormatInfo,System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).ParseFormatString = "n"
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(1, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(1, 2).Border = LineBorder_Renderer34
        Me.FpSpread1_Sheet1.Cells.Get(1, 2).Font = New System.Drawing.Font("ＭＳ ゴシック", 10!, System.Drawing.FontStyle.Bold)
        Me.FpSpread1_Sheet1.Cells.Get(1, 2).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110,Byte),Integer), CType(CType(90,Byte),Integer), CType(CType(75,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(1, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(1, 2).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(1, 2).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(1, 2).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone,System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread1_Sheet1.Cells.Get(1, 2).ParseFormatInfo,System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_Sheet1.Cells.Get(1, 2).ParseFormatString = "n"
        Me.FpSpread1_Sheet1.Cells.Get(1, 2).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(1, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(1, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(1, 3).Border = LineBorder_Renderer36
        Me.FpSpread1_Sheet1.Cells.Get(1, 3).Font = New System.Drawing.Font("ＭＳ ゴシック", 10!, System.Drawing.FontStyle.Bold)
        Me.FpSpread1_Sheet1.Cells.Get(1, 3).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110,Byte),Integer), CType(CType(90,Byte),Integer), CType(CType(75,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(1, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(1, 3).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(1, 3).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(1, 3).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone,System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread1_Sheet1.Cells.Get(1, 3).ParseFormatInfo,System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_Sheet1.Cells.Get(1, 3).ParseFormatString = "n"
        Me.FpSpread1_Sheet1.Cells.Get(1, 3).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(1, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(1, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(1, 4).Border = LineBorder_Renderer37
        Me.FpSpread1_Sheet1.Cells.Get(1, 4).Font = New System.Drawing.Font("ＭＳ ゴシック", 10!, System.Drawing.FontStyle.Bold)
        Me.FpSpread1_Sheet1.Cells.Get(1, 4).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110,Byte),Integer), CType(CType(90,Byte),Integer), CType(CType(75,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(1, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(1, 4).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(1, 4).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(1, 4).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone,System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread1_Sheet1.Cells.Get(1, 4).ParseFormatInfo,System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_Sheet1.Cells.Get(1, 4).ParseFormatString = "n"
        Me.FpSpread1_Sheet1.Cells.Get(1, 4).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(1, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(1, 5).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(1, 5).Border = LineBorder_Renderer38
        Me.FpSpread1_Sheet1.Cells.Get(1, 5).Font = New System.Drawing.Font("ＭＳ ゴシック", 10!, System.Drawing.FontStyle.Bold)
        Me.FpSpread1_Sheet1.Cells.Get(1, 5).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110,Byte),Integer), CType(CType(90,Byte),Integer), CType(CType(75,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(1, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(1, 5).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(1, 5).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(1, 5).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone,System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread1_Sheet1.Cells.Get(1, 5).ParseFormatInfo,System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_Sheet1.Cells.Get(1, 5).ParseFormatString = "n"
        Me.FpSpread1_Sheet1.Cells.Get(1, 5).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(1, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(1, 6).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(1, 6).Border = LineBorder_Renderer39
        Me.FpSpread1_Sheet1.Cells.Get(1, 6).Font = New System.Drawing.Font("ＭＳ ゴシック", 10!, System.Drawing.FontStyle.Bold)
        Me.FpSpread1_Sheet1.Cells.Get(1, 6).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110,Byte),Integer), CType(CType(90,Byte),Integer), CType(CType(75,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(1, 6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(1, 6).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(1, 6).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(1, 6).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone,System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread1_Sheet1.Cells.Get(1, 6).ParseFormatInfo,System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_Sheet1.Cells.Get(1, 6).ParseFormatString = "n"
        Me.FpSpread1_Sheet1.Cells.Get(1, 6).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(1, 6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(2, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(2, 0).Border = LineBorder_Renderer40
        Me.FpSpread1_Sheet1.Cells.Get(2, 0).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(2, 0).RowSpan = 3
        Me.FpSpread1_Sheet1.Cells.Get(2, 0).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(2, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(2, 1).Border = LineBorder_Renderer41
        Me.FpSpread1_Sheet1.Cells.Get(2, 1).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(2, 1).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(2, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(2, 2).Border = LineBorder_Renderer42
        Me.FpSpread1_Sheet1.Cells.Get(2, 2).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(2, 2).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(2, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(2, 3).Border = LineBorder_Renderer43
        Me.FpSpread1_Sheet1.Cells.Get(2, 3).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(2, 3).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(2, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(2, 4).Border = LineBorder_Renderer44
        Me.FpSpread1_Sheet1.Cells.Get(2, 4).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(2, 4).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(2, 5).Border = LineBorder_Renderer45
        Me.FpSpread1_Sheet1.Cells.Get(2, 6).Border = LineBorder_Renderer47
        Me.FpSpread1_Sheet1.Cells.Get(2, 6).RowSpan = 3
        Me.FpSpread1_Sheet1.Cells.Get(3, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(3, 0).Border = LineBorder_Renderer48
        Me.FpSpread1_Sheet1.Cells.Get(3, 0).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(3, 0).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(3, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(3, 1).Border = LineBorder_Renderer49
        Me.FpSpread1_Sheet1.Cells.Get(3, 1).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(3, 1).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(3, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(3, 2).Border = LineBorder_Renderer50
        Me.FpSpread1_Sheet1.Cells.Get(3, 2).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(3, 2).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(3, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(3, 3).Border = LineBorder_Renderer51
        Me.FpSpread1_Sheet1.Cells.Get(3, 3).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(3, 3).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(3, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(3, 4).Border = LineBorder_Renderer52
        Me.FpSpread1_Sheet1.Cells.Get(3, 4).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(3, 4).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(3, 5).Border = LineBorder_Renderer53
        Me.FpSpread1_Sheet1.Cells.Get(3, 6).Border = LineBorder_Renderer54
        Me.FpSpread1_Sheet1.Cells.Get(4, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(4, 0).Border = LineBorder_Renderer55
        Me.FpSpread1_Sheet1.Cells.Get(4, 0).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(4, 0).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(4, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(4, 1).Border = LineBorder_Renderer56
        Me.FpSpread1_Sheet1.Cells.Get(4, 1).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(4, 1).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(4, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(4, 2).Border = LineBorder_Renderer58
        Me.FpSpread1_Sheet1.Cells.Get(4, 2).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(4, 2).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(4, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(4, 3).Border = LineBorder_Renderer59
        Me.FpSpread1_Sheet1.Cells.Get(4, 3).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(4, 3).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(4, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(4, 4).Border = LineBorder_Renderer60
        Me.FpSpread1_Sheet1.Cells.Get(4, 4).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(4, 4).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(4, 5).Border = LineBorder_Renderer61
        Me.FpSpread1_Sheet1.Cells.Get(4, 6).Border = LineBorder_Renderer62
        Me.FpSpread1_Sheet1.Cells.Get(5, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(5, 0).Border = LineBorder_Renderer63
        Me.FpSpread1_Sheet1.Cells.Get(5, 0).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(5, 0).RowSpan = 3
        Me.FpSpread1_Sheet1.Cells.Get(5, 0).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(5, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(5, 1).Border = LineBorder_Renderer64
        Me.FpSpread1_Sheet1.Cells.Get(5, 1).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(5, 1).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(5, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(5, 2).Border = LineBorder_Renderer65
        Me.FpSpread1_Sheet1.Cells.Get(5, 2).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(5, 2).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(5, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(5, 3).Border = LineBorder_Renderer66
        Me.FpSpread1_Sheet1.Cells.Get(5, 3).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(5, 3).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(5, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(5, 4).Border = LineBorder_Renderer67
        Me.FpSpread1_Sheet1.Cells.Get(5, 4).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(5, 4).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(5, 5).Border = LineBorder_Renderer69
        Me.FpSpread1_Sheet1.Cells.Get(5, 6).Border = LineBorder_Renderer70
        Me.FpSpread1_Sheet1.Cells.Get(5, 6).RowSpan = 3
        Me.FpSpread1_Sheet1.Cells.Get(6, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(6, 0).Border = LineBorder_Renderer71
        Me.FpSpread1_Sheet1.Cells.Get(6, 0).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(6, 0).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(6, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(6, 1).Border = LineBorder_Renderer72
        Me.FpSpread1_Sheet1.Cells.Get(6, 1).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(6, 1).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(6, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(6, 2).Border = LineBorder_Renderer73
        Me.FpSpread1_Sheet1.Cells.Get(6, 2).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(6, 2).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(6, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(6, 3).Border = LineBorder_Renderer74
        Me.FpSpread1_Sheet1.Cells.Get(6, 3).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(6, 3).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(6, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(6, 4).Border = LineBorder_Renderer75
        Me.FpSpread1_Sheet1.Cells.Get(6, 4).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(6, 4).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(6, 5).Border = LineBorder_Renderer76
        Me.FpSpread1_Sheet1.Cells.Get(6, 6).Border = LineBorder_Renderer77
        Me.FpSpread1_Sheet1.Cells.Get(7, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(7, 0).Border = LineBorder_Renderer78
        Me.FpSpread1_Sheet1.Cells.Get(7, 0).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(7, 0).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(7, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(7, 1).Border = LineBorder_Renderer80
        Me.FpSpread1_Sheet1.Cells.Get(7, 1).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(7, 1).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(7, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(7, 2).Border = LineBorder_Renderer81
        Me.FpSpread1_Sheet1.Cells.Get(7, 2).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(7, 2).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(7, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(7, 3).Border = LineBorder_Renderer82
        Me.FpSpread1_Sheet1.Cells.Get(7, 3).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(7, 3).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(7, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(7, 4).Border = LineBorder_Renderer83
        Me.FpSpread1_Sheet1.Cells.Get(7, 4).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(7, 4).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(7, 5).Border = LineBorder_Renderer84
        Me.FpSpread1_Sheet1.Cells.Get(7, 6).Border = LineBorder_Renderer85
        Me.FpSpread1_Sheet1.Cells.Get(8, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(8, 0).Border = LineBorder_Renderer86
        Me.FpSpread1_Sheet1.Cells.Get(8, 0).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(8, 0).RowSpan = 3
        Me.FpSpread1_Sheet1.Cells.Get(8, 0).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(8, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(8, 1).Border = LineBorder_Renderer87
        Me.FpSpread1_Sheet1.Cells.Get(8, 1).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(8, 1).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(8, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(8, 2).Border = LineBorder_Renderer88
        Me.FpSpread1_Sheet1.Cells.Get(8, 2).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(8, 2).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(8, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(8, 3).Border = LineBorder_Renderer89
        Me.FpSpread1_Sheet1.Cells.Get(8, 3).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(8, 3).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(8, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(8, 4).Border = LineBorder_Renderer91
        Me.FpSpread1_Sheet1.Cells.Get(8, 4).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(8, 4).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(8, 5).Border = LineBorder_Renderer92
        Me.FpSpread1_Sheet1.Cells.Get(8, 6).Border = LineBorder_Renderer93
        Me.FpSpread1_Sheet1.Cells.Get(8, 6).RowSpan = 3
        Me.FpSpread1_Sheet1.Cells.Get(9, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(9, 0).Border = LineBorder_Renderer94
        Me.FpSpread1_Sheet1.Cells.Get(9, 0).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(9, 0).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(9, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(9, 1).Border = LineBorder_Renderer95
        Me.FpSpread1_Sheet1.Cells.Get(9, 1).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(9, 1).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(9, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(9, 2).Border = LineBorder_Renderer96
        Me.FpSpread1_Sheet1.Cells.Get(9, 2).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(9, 2).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(9, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(9, 3).Border = LineBorder_Renderer97
        Me.FpSpread1_Sheet1.Cells.Get(9, 3).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(9, 3).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(9, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(9, 4).Border = LineBorder_Renderer98
        Me.FpSpread1_Sheet1.Cells.Get(9, 4).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(9, 4).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(9, 5).Border = LineBorder_Renderer99
        Me.FpSpread1_Sheet1.Cells.Get(9, 6).Border = LineBorder_Renderer100
        Me.FpSpread1_Sheet1.Cells.Get(10, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(10, 0).Border = LineBorder_Renderer102
        Me.FpSpread1_Sheet1.Cells.Get(10, 0).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(10, 0).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(10, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(10, 1).Border = LineBorder_Renderer103
        Me.FpSpread1_Sheet1.Cells.Get(10, 1).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(10, 1).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(10, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(10, 2).Border = LineBorder_Renderer104
        Me.FpSpread1_Sheet1.Cells.Get(10, 2).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(10, 2).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(10, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(10, 3).Border = LineBorder_Renderer105
        Me.FpSpread1_Sheet1.Cells.Get(10, 3).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(10, 3).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(10, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(10, 4).Border = LineBorder_Renderer106
        Me.FpSpread1_Sheet1.Cells.Get(10, 4).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(10, 4).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(10, 5).Border = LineBorder_Renderer107
        Me.FpSpread1_Sheet1.Cells.Get(10, 6).Border = LineBorder_Renderer108
        Me.FpSpread1_Sheet1.Cells.Get(11, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(11, 0).Border = LineBorder_Renderer109
        Me.FpSpread1_Sheet1.Cells.Get(11, 0).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(11, 0).RowSpan = 3
        Me.FpSpread1_Sheet1.Cells.Get(11, 0).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(11, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(11, 1).Border = LineBorder_Renderer110
        Me.FpSpread1_Sheet1.Cells.Get(11, 1).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(11, 1).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(11, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(11, 2).Border = LineBorder_Renderer111
        Me.FpSpread1_Sheet1.Cells.Get(11, 2).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(11, 2).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(11, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(11, 3).Border = LineBorder_Renderer114
        Me.FpSpread1_Sheet1.Cells.Get(11, 3).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(11, 3).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(11, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(11, 4).Border = LineBorder_Renderer115
        Me.FpSpread1_Sheet1.Cells.Get(11, 4).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(11, 4).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(11, 5).Border = LineBorder_Renderer116
        Me.FpSpread1_Sheet1.Cells.Get(11, 6).Border = LineBorder_Renderer117
        Me.FpSpread1_Sheet1.Cells.Get(11, 6).RowSpan = 3
        Me.FpSpread1_Sheet1.Cells.Get(12, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(12, 0).Border = LineBorder_Renderer118
        Me.FpSpread1_Sheet1.Cells.Get(12, 0).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(12, 0).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(12, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(12, 1).Border = LineBorder_Renderer119
        Me.FpSpread1_Sheet1.Cells.Get(12, 1).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(12, 1).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(12, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(12, 2).Border = LineBorder_Renderer120
        Me.FpSpread1_Sheet1.Cells.Get(12, 2).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(12, 2).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(12, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(12, 3).Border = LineBorder_Renderer121
        Me.FpSpread1_Sheet1.Cells.Get(12, 3).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(12, 3).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(12, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(12, 4).Border = LineBorder_Renderer122
        Me.FpSpread1_Sheet1.Cells.Get(12, 4).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(12, 4).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(12, 5).Border = LineBorder_Renderer123
        Me.FpSpread1_Sheet1.Cells.Get(12, 6).Border = LineBorder_Renderer125
        Me.FpSpread1_Sheet1.Cells.Get(13, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(13, 0).Border = LineBorder_Renderer126
        Me.FpSpread1_Sheet1.Cells.Get(13, 0).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(13, 0).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(13, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(13, 1).Border = LineBorder_Renderer127
        Me.FpSpread1_Sheet1.Cells.Get(13, 1).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(13, 1).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(13, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(13, 2).Border = LineBorder_Renderer128
        Me.FpSpread1_Sheet1.Cells.Get(13, 2).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(13, 2).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(13, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(13, 3).Border = LineBorder_Renderer129
        Me.FpSpread1_Sheet1.Cells.Get(13, 3).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(13, 3).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(13, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(13, 4).Border = LineBorder_Renderer130
        Me.FpSpread1_Sheet1.Cells.Get(13, 4).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(13, 4).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(13, 5).Border = LineBorder_Renderer131
        Me.FpSpread1_Sheet1.Cells.Get(13, 6).Border = LineBorder_Renderer132
        Me.FpSpread1_Sheet1.Cells.Get(14, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(14, 0).Border = LineBorder_Renderer133
        Me.FpSpread1_Sheet1.Cells.Get(14, 0).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(14, 0).RowSpan = 3
        Me.FpSpread1_Sheet1.Cells.Get(14, 0).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(14, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(14, 1).Border = LineBorder_Renderer134
        Me.FpSpread1_Sheet1.Cells.Get(14, 1).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(14, 1).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(14, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(14, 2).Border = LineBorder_Renderer136
        Me.FpSpread1_Sheet1.Cells.Get(14, 2).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(14, 2).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(14, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(14, 3).Border = LineBorder_Renderer137
        Me.FpSpread1_Sheet1.Cells.Get(14, 3).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(14, 3).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(14, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(14, 4).Border = LineBorder_Renderer138
        Me.FpSpread1_Sheet1.Cells.Get(14, 4).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(14, 4).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(14, 5).Border = LineBorder_Renderer139
        Me.FpSpread1_Sheet1.Cells.Get(14, 6).Border = LineBorder_Renderer140
        Me.FpSpread1_Sheet1.Cells.Get(14, 6).RowSpan = 3
        Me.FpSpread1_Sheet1.Cells.Get(15, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(15, 0).Border = LineBorder_Renderer141
        Me.FpSpread1_Sheet1.Cells.Get(15, 0).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(15, 0).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(15, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(15, 1).Border = LineBorder_Renderer142
        Me.FpSpread1_Sheet1.Cells.Get(15, 1).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(15, 1).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(15, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(15, 2).Border = LineBorder_Renderer143
        Me.FpSpread1_Sheet1.Cells.Get(15, 2).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(15, 2).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(15, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(15, 3).Border = LineBorder_Renderer144
        Me.FpSpread1_Sheet1.Cells.Get(15, 3).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(15, 3).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(15, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(15, 4).Border = LineBorder_Renderer145
        Me.FpSpread1_Sheet1.Cells.Get(15, 4).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(15, 4).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(15, 5).Border = LineBorder_Renderer147
        Me.FpSpread1_Sheet1.Cells.Get(15, 6).Border = LineBorder_Renderer148
        Me.FpSpread1_Sheet1.Cells.Get(16, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(16, 0).Border = LineBorder_Renderer149
        Me.FpSpread1_Sheet1.Cells.Get(16, 0).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(16, 0).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(16, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(16, 1).Border = LineBorder_Renderer150
        Me.FpSpread1_Sheet1.Cells.Get(16, 1).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(16, 1).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(16, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(16, 2).Border = LineBorder_Renderer151
        Me.FpSpread1_Sheet1.Cells.Get(16, 2).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(16, 2).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(16, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(16, 3).Border = LineBorder_Renderer152
        Me.FpSpread1_Sheet1.Cells.Get(16, 3).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(16, 3).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(16, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread1_Sheet1.Cells.Get(16, 4).Border = LineBorder_Renderer153
        Me.FpSpread1_Sheet1.Cells.Get(16, 4).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(16, 4).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(16, 5).Border = LineBorder_Renderer154
        Me.FpSpread1_Sheet1.Cells.Get(16, 6).Border = LineBorder_Renderer155
        Me.FpSpread1_Sheet1.ColumnFooter.RowCount = 0
        Me.FpSpread1_Sheet1.ColumnHeader.Visible = false
        Me.FpSpread1_Sheet1.Columns.Get(0).Width = 38!
        Me.FpSpread1_Sheet1.Columns.Get(1).Width = 88!
        Me.FpSpread1_Sheet1.Columns.Get(2).Width = 44!
        Me.FpSpread1_Sheet1.Columns.Get(3).Width = 44!
        Me.FpSpread1_Sheet1.Columns.Get(4).Width = 44!
        Me.FpSpread1_Sheet1.Columns.Get(5).Width = 44!
        Me.FpSpread1_Sheet1.Columns.Get(6).Width = 40!
        Me.FpSpread1_Sheet1.FrozenColumnCount = 5
        Me.FpSpread1_Sheet1.FrozenRowCount = 2
        Me.FpSpread1_Sheet1.RowHeader.Columns.Default.Resizable = false
        Me.FpSpread1_Sheet1.RowHeader.Visible = false
        Me.FpSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'FpSpread2
        '
        Me.FpSpread2.AccessibleDescription = "FpSpread2, Sheet1, Row 0, Column 0, 教科"
        Me.FpSpread2.AllowUserToTouchZoom = false
        Me.FpSpread2.AllowUserZoom = false
        Me.FpSpread2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top  _
            Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.FpSpread2.BackColor = System.Drawing.Color.LightYellow
        Me.FpSpread2.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpread2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpread2.CellModified = false
        Me.FpSpread2.ClipboardPasteFlg = true
        Me.FpSpread2.ColumnsFromExcel = 2
        Me.FpSpread2.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread2.DownKeyAction = ComSpread.ComSpread.移動方向.Next
        Me.FpSpread2.EditCell = Nothing
        Me.FpSpread2.EditModePermanent = true
        Me.FpSpread2.EditModeReplace = true
        Me.FpSpread2.EnterKeyAction = ComSpread.ComSpread.移動方向.Next
        Me.FpSpread2.EnterMove = true
        Me.FpSpread2.ExcelPaste = false
        Me.FpSpread2.FirstExecActionH = ComSpread.ComSpread.先頭セルアクション.None
        Me.FpSpread2.FirstExecActionV = ComSpread.ComSpread.先頭セルアクション.None
        Me.FpSpread2.FocusRenderer = New FarPoint.Win.Spread.SolidFocusIndicatorRenderer(System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer)), 1)
        Me.FpSpread2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!)
        Me.FpSpread2.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread2.HorizontalScrollBar.Name = ""
        Me.FpSpread2.HorizontalScrollBar.Renderer = Cell_Renderer1
        Me.FpSpread2.HorizontalScrollBar.TabIndex = 0
        Me.FpSpread2.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpread2.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2.LastExecActionH = ComSpread.ComSpread.最終セルアクション.None
        Me.FpSpread2.LastExecActionV = ComSpread.ComSpread.最終セルアクション.None
        Me.FpSpread2.Location = New System.Drawing.Point(521, 4)
        Me.FpSpread2.MoveCellAction = ComSpread.ComSpread.カーソル方向.CellAction
        Me.FpSpread2.Name = "FpSpread2"
        Me.FpSpread2.PairSpread = Nothing
        Me.FpSpread2.PanningMode = FarPoint.Win.Spread.SpreadPanningMode.Disabled
        Me.FpSpread2.PasteFromExcel = true
        Me.FpSpread2.PasteNextSpread = Nothing
        Me.FpSpread2.PasteValidateFlg = true
        Me.FpSpread2.RetainSelectionBlock = false
        Me.FpSpread2.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread2.ScrollBarControl = true
        Me.FpSpread2.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpread2.SetContextMenu = true
        Me.FpSpread2.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread2_Sheet1})
        Me.FpSpread2.ShiftTabKeyAction = ComSpread.ComSpread.移動方向.Prev
        Me.FpSpread2.ShowGrippersInEditingStatus = false
        Me.FpSpread2.Size = New System.Drawing.Size(344, 342)
        Me.FpSpread2.SubjectWordWrapEndRow = Nothing
        Me.FpSpread2.SubjectWordWrapPairMoveRow = -1
        Me.FpSpread2.SubjectWordWrapStaRow = Nothing
        Me.FpSpread2.TabIndex = 2
        Me.FpSpread2.TabKeyAction = ComSpread.ComSpread.移動方向.Next
        Me.FpSpread2.TangenWordWrapEndColumn = Nothing
        Me.FpSpread2.TangenWordWrapStaColumn = Nothing
        Me.FpSpread2.UpKeyAction = ComSpread.ComSpread.移動方向.Up
        Me.FpSpread2.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread2.VerticalScrollBar.Name = ""
        Me.FpSpread2.VerticalScrollBar.Renderer = Cell_Renderer2
        Me.FpSpread2.VerticalScrollBar.TabIndex = 3
        Me.FpSpread2.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        InputMap4.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.C, System.Windows.Forms.Keys.Control),FarPoint.Win.Spread.SpreadActions.ClipboardCopyAsStringSkipHidden)
        Me.FpSpread2.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap4)
        InputMap3.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Enter, System.Windows.Forms.Keys.None),"CustomSimpleActionNextEnter")
        InputMap3.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.None),"CustomSimpleActionNextDown")
        InputMap3.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.None),"CustomSimpleActionNextUp")
        InputMap3.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.None),"CustomSimpleActionNextTab")
        InputMap3.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.Shift),"CustomSimpleActionNextShiftTab")
        Me.FpSpread2.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap3)
        Me.FpSpread2.SetViewportLeftColumn(0, 0, 5)
        Me.FpSpread2.SetViewportTopRow(0, 0, 2)
        Me.FpSpread2.SetActiveViewport(0, -1, -1)
        '
        'FpSpread2_Sheet1
        '
        Me.FpSpread2_Sheet1.Reset
        Me.FpSpread2_Sheet1.SheetName = "Sheet1"
        Me.FpSpread2_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '
        'FpSpread2_Sheet1
        '
        Me.FpSpread2_Sheet1.ColumnCount = 7
        Me.FpSpread2_Sheet1.ColumnFooter.RowCount = 0
        Me.FpSpread2_Sheet1.RowCount = 17
        '
        'FpSpread2_Sheet1
        '
        Me.FpSpread2_Sheet1.Cells.Get(0, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(0, 0).Border = LineBorder_Renderer1
        Me.FpSpread2_Sheet1.Cells.Get(0, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 10!, System.Drawing.FontStyle.Bold)
        Me.FpSpread2_Sheet1.Cells.Get(0, 0).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110,Byte),Integer), CType(CType(90,Byte),Integer), CType(CType(75,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(0, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(0, 0).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(0, 0).RowSpan = 2
        Me.FpSpread2_Sheet1.Cells.Get(0, 0).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(0, 0).Value = "教科"
        Me.FpSpread2_Sheet1.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(0, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(0, 1).Border = LineBorder_Renderer112
        Me.FpSpread2_Sheet1.Cells.Get(0, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 10!, System.Drawing.FontStyle.Bold)
        Me.FpSpread2_Sheet1.Cells.Get(0, 1).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110,Byte),Integer), CType(CType(90,Byte),Integer), CType(CType(75,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(0, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(0, 1).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(0, 1).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone,System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread2_Sheet1.Cells.Get(0, 1).ParseFormatInfo,System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread2_Sheet1.Cells.Get(0, 1).ParseFormatString = "n"
        Me.FpSpread2_Sheet1.Cells.Get(0, 1).RowSpan = 2
        Me.FpSpread2_Sheet1.Cells.Get(0, 1).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(0, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(0, 2).Border = LineBorder_Renderer162
        Me.FpSpread2_Sheet1.Cells.Get(0, 2).Font = New System.Drawing.Font("ＭＳ ゴシック", 10!, System.Drawing.FontStyle.Bold)
        Me.FpSpread2_Sheet1.Cells.Get(0, 2).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110,Byte),Integer), CType(CType(90,Byte),Integer), CType(CType(75,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(0, 2).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(0, 2).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(0, 2).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone,System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread2_Sheet1.Cells.Get(0, 2).ParseFormatInfo,System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread2_Sheet1.Cells.Get(0, 2).ParseFormatString = "n"
        Me.FpSpread2_Sheet1.Cells.Get(0, 2).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(0, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(0, 3).Border = LineBorder_Renderer173
        Me.FpSpread2_Sheet1.Cells.Get(0, 3).Font = New System.Drawing.Font("ＭＳ ゴシック", 10!, System.Drawing.FontStyle.Bold)
        Me.FpSpread2_Sheet1.Cells.Get(0, 3).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110,Byte),Integer), CType(CType(90,Byte),Integer), CType(CType(75,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(0, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(0, 3).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(0, 3).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(0, 3).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone,System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread2_Sheet1.Cells.Get(0, 3).ParseFormatInfo,System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread2_Sheet1.Cells.Get(0, 3).ParseFormatString = "n"
        Me.FpSpread2_Sheet1.Cells.Get(0, 3).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(0, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(0, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(0, 4).Border = LineBorder_Renderer184
        Me.FpSpread2_Sheet1.Cells.Get(0, 4).Font = New System.Drawing.Font("ＭＳ ゴシック", 10!, System.Drawing.FontStyle.Bold)
        Me.FpSpread2_Sheet1.Cells.Get(0, 4).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110,Byte),Integer), CType(CType(90,Byte),Integer), CType(CType(75,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(0, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(0, 4).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(0, 4).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(0, 4).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone,System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread2_Sheet1.Cells.Get(0, 4).ParseFormatInfo,System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread2_Sheet1.Cells.Get(0, 4).ParseFormatString = "n"
        Me.FpSpread2_Sheet1.Cells.Get(0, 4).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(0, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(0, 5).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(0, 5).Border = LineBorder_Renderer195
        Me.FpSpread2_Sheet1.Cells.Get(0, 5).Font = New System.Drawing.Font("ＭＳ ゴシック", 10!, System.Drawing.FontStyle.Bold)
        Me.FpSpread2_Sheet1.Cells.Get(0, 5).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110,Byte),Integer), CType(CType(90,Byte),Integer), CType(CType(75,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(0, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(0, 5).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(0, 5).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(0, 5).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone,System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread2_Sheet1.Cells.Get(0, 5).ParseFormatInfo,System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread2_Sheet1.Cells.Get(0, 5).ParseFormatString = "n"
        Me.FpSpread2_Sheet1.Cells.Get(0, 5).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(0, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(0, 6).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(0, 6).Border = LineBorder_Renderer206
        Me.FpSpread2_Sheet1.Cells.Get(0, 6).Font = New System.Drawing.Font("ＭＳ ゴシック", 10!, System.Drawing.FontStyle.Bold)
        Me.FpSpread2_Sheet1.Cells.Get(0, 6).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110,Byte),Integer), CType(CType(90,Byte),Integer), CType(CType(75,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(0, 6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(0, 6).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(0, 6).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(0, 6).RowSpan = 2
        Me.FpSpread2_Sheet1.Cells.Get(0, 6).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(0, 6).Value = "評定"
        Me.FpSpread2_Sheet1.Cells.Get(0, 6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(1, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(1, 0).Border = LineBorder_Renderer217
        Me.FpSpread2_Sheet1.Cells.Get(1, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 10!, System.Drawing.FontStyle.Bold)
        Me.FpSpread2_Sheet1.Cells.Get(1, 0).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110,Byte),Integer), CType(CType(90,Byte),Integer), CType(CType(75,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(1, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(1, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(1, 0).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(1, 0).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone,System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread2_Sheet1.Cells.Get(1, 0).ParseFormatInfo,System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread2_Sheet1.Cells.Get(1, 0).ParseFormatString = "n"
        Me.FpSpread2_Sheet1.Cells.Get(1, 0).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(1, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(1, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(1, 1).Border = LineBorder_Renderer228
        Me.FpSpread2_Sheet1.Cells.Get(1, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 10!, System.Drawing.FontStyle.Bold)
        Me.FpSpread2_Sheet1.Cells.Get(1, 1).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110,Byte),Integer), CType(CType(90,Byte),Integer), CType(CType(75,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(1, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(1, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(1, 1).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(1, 1).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone,System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread2_Sheet1.Cells.Get(1, 1).ParseFormatInfo,System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread2_Sheet1.Cells.Get(1, 1).ParseFormatString = "n"
        Me.FpSpread2_Sheet1.Cells.Get(1, 1).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(1, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(1, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(1, 2).Border = LineBorder_Renderer2
        Me.FpSpread2_Sheet1.Cells.Get(1, 2).Font = New System.Drawing.Font("ＭＳ ゴシック", 10!, System.Drawing.FontStyle.Bold)
        Me.FpSpread2_Sheet1.Cells.Get(1, 2).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110,Byte),Integer), CType(CType(90,Byte),Integer), CType(CType(75,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(1, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(1, 2).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(1, 2).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(1, 2).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone,System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread2_Sheet1.Cells.Get(1, 2).ParseFormatInfo,System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread2_Sheet1.Cells.Get(1, 2).ParseFormatString = "n"
        Me.FpSpread2_Sheet1.Cells.Get(1, 2).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(1, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(1, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(1, 3).Border = LineBorder_Renderer13
        Me.FpSpread2_Sheet1.Cells.Get(1, 3).Font = New System.Drawing.Font("ＭＳ ゴシック", 10!, System.Drawing.FontStyle.Bold)
        Me.FpSpread2_Sheet1.Cells.Get(1, 3).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110,Byte),Integer), CType(CType(90,Byte),Integer), CType(CType(75,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(1, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(1, 3).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(1, 3).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(1, 3).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone,System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread2_Sheet1.Cells.Get(1, 3).ParseFormatInfo,System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread2_Sheet1.Cells.Get(1, 3).ParseFormatString = "n"
        Me.FpSpread2_Sheet1.Cells.Get(1, 3).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(1, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(1, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(1, 4).Border = LineBorder_Renderer24
        Me.FpSpread2_Sheet1.Cells.Get(1, 4).Font = New System.Drawing.Font("ＭＳ ゴシック", 10!, System.Drawing.FontStyle.Bold)
        Me.FpSpread2_Sheet1.Cells.Get(1, 4).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110,Byte),Integer), CType(CType(90,Byte),Integer), CType(CType(75,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(1, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(1, 4).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(1, 4).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(1, 4).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone,System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread2_Sheet1.Cells.Get(1, 4).ParseFormatInfo,System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread2_Sheet1.Cells.Get(1, 4).ParseFormatString = "n"
        Me.FpSpread2_Sheet1.Cells.Get(1, 4).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(1, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(1, 5).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(1, 5).Border = LineBorder_Renderer35
        Me.FpSpread2_Sheet1.Cells.Get(1, 5).Font = New System.Drawing.Font("ＭＳ ゴシック", 10!, System.Drawing.FontStyle.Bold)
        Me.FpSpread2_Sheet1.Cells.Get(1, 5).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110,Byte),Integer), CType(CType(90,Byte),Integer), CType(CType(75,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(1, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(1, 5).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(1, 5).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(1, 5).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone,System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread2_Sheet1.Cells.Get(1, 5).ParseFormatInfo,System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread2_Sheet1.Cells.Get(1, 5).ParseFormatString = "n"
        Me.FpSpread2_Sheet1.Cells.Get(1, 5).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(1, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(1, 6).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(1, 6).Border = LineBorder_Renderer46
        Me.FpSpread2_Sheet1.Cells.Get(1, 6).Font = New System.Drawing.Font("ＭＳ ゴシック", 10!, System.Drawing.FontStyle.Bold)
        Me.FpSpread2_Sheet1.Cells.Get(1, 6).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110,Byte),Integer), CType(CType(90,Byte),Integer), CType(CType(75,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(1, 6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(1, 6).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(1, 6).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(1, 6).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone,System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread2_Sheet1.Cells.Get(1, 6).ParseFormatInfo,System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread2_Sheet1.Cells.Get(1, 6).ParseFormatString = "n"
        Me.FpSpread2_Sheet1.Cells.Get(1, 6).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(1, 6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(2, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(2, 0).Border = LineBorder_Renderer57
        Me.FpSpread2_Sheet1.Cells.Get(2, 0).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(2, 0).RowSpan = 3
        Me.FpSpread2_Sheet1.Cells.Get(2, 0).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(2, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(2, 1).Border = LineBorder_Renderer68
        Me.FpSpread2_Sheet1.Cells.Get(2, 1).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(2, 1).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(2, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(2, 2).Border = LineBorder_Renderer79
        Me.FpSpread2_Sheet1.Cells.Get(2, 2).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(2, 2).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(2, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(2, 3).Border = LineBorder_Renderer90
        Me.FpSpread2_Sheet1.Cells.Get(2, 3).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(2, 3).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(2, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(2, 4).Border = LineBorder_Renderer101
        Me.FpSpread2_Sheet1.Cells.Get(2, 4).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(2, 4).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(2, 5).Border = LineBorder_Renderer113
        Me.FpSpread2_Sheet1.Cells.Get(2, 6).Border = LineBorder_Renderer124
        Me.FpSpread2_Sheet1.Cells.Get(2, 6).RowSpan = 3
        Me.FpSpread2_Sheet1.Cells.Get(3, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(3, 0).Border = LineBorder_Renderer135
        Me.FpSpread2_Sheet1.Cells.Get(3, 0).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(3, 0).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(3, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(3, 1).Border = LineBorder_Renderer146
        Me.FpSpread2_Sheet1.Cells.Get(3, 1).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(3, 1).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(3, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(3, 2).Border = LineBorder_Renderer156
        Me.FpSpread2_Sheet1.Cells.Get(3, 2).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(3, 2).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(3, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(3, 3).Border = LineBorder_Renderer157
        Me.FpSpread2_Sheet1.Cells.Get(3, 3).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(3, 3).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(3, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(3, 4).Border = LineBorder_Renderer158
        Me.FpSpread2_Sheet1.Cells.Get(3, 4).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(3, 4).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(3, 5).Border = LineBorder_Renderer159
        Me.FpSpread2_Sheet1.Cells.Get(3, 6).Border = LineBorder_Renderer160
        Me.FpSpread2_Sheet1.Cells.Get(4, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(4, 0).Border = LineBorder_Renderer161
        Me.FpSpread2_Sheet1.Cells.Get(4, 0).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(4, 0).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(4, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(4, 1).Border = LineBorder_Renderer163
        Me.FpSpread2_Sheet1.Cells.Get(4, 1).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(4, 1).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(4, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(4, 2).Border = LineBorder_Renderer164
        Me.FpSpread2_Sheet1.Cells.Get(4, 2).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(4, 2).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(4, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(4, 3).Border = LineBorder_Renderer165
        Me.FpSpread2_Sheet1.Cells.Get(4, 3).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(4, 3).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(4, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(4, 4).Border = LineBorder_Renderer166
        Me.FpSpread2_Sheet1.Cells.Get(4, 4).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(4, 4).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(4, 5).Border = LineBorder_Renderer167
        Me.FpSpread2_Sheet1.Cells.Get(4, 6).Border = LineBorder_Renderer168
        Me.FpSpread2_Sheet1.Cells.Get(5, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(5, 0).Border = LineBorder_Renderer169
        Me.FpSpread2_Sheet1.Cells.Get(5, 0).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(5, 0).RowSpan = 3
        Me.FpSpread2_Sheet1.Cells.Get(5, 0).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(5, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(5, 1).Border = LineBorder_Renderer170
        Me.FpSpread2_Sheet1.Cells.Get(5, 1).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(5, 1).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(5, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(5, 2).Border = LineBorder_Renderer171
        Me.FpSpread2_Sheet1.Cells.Get(5, 2).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(5, 2).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(5, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(5, 3).Border = LineBorder_Renderer172
        Me.FpSpread2_Sheet1.Cells.Get(5, 3).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(5, 3).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(5, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(5, 4).Border = LineBorder_Renderer174
        Me.FpSpread2_Sheet1.Cells.Get(5, 4).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(5, 4).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(5, 5).Border = LineBorder_Renderer175
        Me.FpSpread2_Sheet1.Cells.Get(5, 6).Border = LineBorder_Renderer176
        Me.FpSpread2_Sheet1.Cells.Get(5, 6).RowSpan = 3
        Me.FpSpread2_Sheet1.Cells.Get(6, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(6, 0).Border = LineBorder_Renderer177
        Me.FpSpread2_Sheet1.Cells.Get(6, 0).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(6, 0).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(6, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(6, 1).Border = LineBorder_Renderer178
        Me.FpSpread2_Sheet1.Cells.Get(6, 1).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(6, 1).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(6, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(6, 2).Border = LineBorder_Renderer179
        Me.FpSpread2_Sheet1.Cells.Get(6, 2).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(6, 2).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(6, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(6, 3).Border = LineBorder_Renderer180
        Me.FpSpread2_Sheet1.Cells.Get(6, 3).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(6, 3).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(6, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(6, 4).Border = LineBorder_Renderer181
        Me.FpSpread2_Sheet1.Cells.Get(6, 4).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(6, 4).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(6, 5).Border = LineBorder_Renderer182
        Me.FpSpread2_Sheet1.Cells.Get(6, 6).Border = LineBorder_Renderer183
        Me.FpSpread2_Sheet1.Cells.Get(7, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(7, 0).Border = LineBorder_Renderer185
        Me.FpSpread2_Sheet1.Cells.Get(7, 0).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(7, 0).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(7, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(7, 1).Border = LineBorder_Renderer186
        Me.FpSpread2_Sheet1.Cells.Get(7, 1).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(7, 1).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(7, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(7, 2).Border = LineBorder_Renderer187
        Me.FpSpread2_Sheet1.Cells.Get(7, 2).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(7, 2).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(7, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(7, 3).Border = LineBorder_Renderer188
        Me.FpSpread2_Sheet1.Cells.Get(7, 3).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(7, 3).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(7, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(7, 4).Border = LineBorder_Renderer189
        Me.FpSpread2_Sheet1.Cells.Get(7, 4).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(7, 4).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(7, 5).Border = LineBorder_Renderer190
        Me.FpSpread2_Sheet1.Cells.Get(7, 6).Border = LineBorder_Renderer191
        Me.FpSpread2_Sheet1.Cells.Get(8, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(8, 0).Border = LineBorder_Renderer192
        Me.FpSpread2_Sheet1.Cells.Get(8, 0).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(8, 0).RowSpan = 3
        Me.FpSpread2_Sheet1.Cells.Get(8, 0).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(8, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(8, 1).Border = LineBorder_Renderer193
        Me.FpSpread2_Sheet1.Cells.Get(8, 1).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(8, 1).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(8, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(8, 2).Border = LineBorder_Renderer194
        Me.FpSpread2_Sheet1.Cells.Get(8, 2).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(8, 2).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(8, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(8, 3).Border = LineBorder_Renderer196
        Me.FpSpread2_Sheet1.Cells.Get(8, 3).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(8, 3).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(8, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(8, 4).Border = LineBorder_Renderer197
        Me.FpSpread2_Sheet1.Cells.Get(8, 4).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(8, 4).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(8, 5).Border = LineBorder_Renderer198
        Me.FpSpread2_Sheet1.Cells.Get(8, 6).Border = LineBorder_Renderer199
        Me.FpSpread2_Sheet1.Cells.Get(8, 6).RowSpan = 3
        Me.FpSpread2_Sheet1.Cells.Get(9, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(9, 0).Border = LineBorder_Renderer200
        Me.FpSpread2_Sheet1.Cells.Get(9, 0).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(9, 0).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(9, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(9, 1).Border = LineBorder_Renderer201
        Me.FpSpread2_Sheet1.Cells.Get(9, 1).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(9, 1).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(9, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(9, 2).Border = LineBorder_Renderer202
        Me.FpSpread2_Sheet1.Cells.Get(9, 2).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(9, 2).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(9, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(9, 3).Border = LineBorder_Renderer203
        Me.FpSpread2_Sheet1.Cells.Get(9, 3).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(9, 3).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(9, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(9, 4).Border = LineBorder_Renderer204
        Me.FpSpread2_Sheet1.Cells.Get(9, 4).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(9, 4).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(9, 5).Border = LineBorder_Renderer205
        Me.FpSpread2_Sheet1.Cells.Get(9, 6).Border = LineBorder_Renderer207
        Me.FpSpread2_Sheet1.Cells.Get(10, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(10, 0).Border = LineBorder_Renderer208
        Me.FpSpread2_Sheet1.Cells.Get(10, 0).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(10, 0).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(10, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(10, 1).Border = LineBorder_Renderer209
        Me.FpSpread2_Sheet1.Cells.Get(10, 1).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(10, 1).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(10, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(10, 2).Border = LineBorder_Renderer210
        Me.FpSpread2_Sheet1.Cells.Get(10, 2).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(10, 2).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(10, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(10, 3).Border = LineBorder_Renderer211
        Me.FpSpread2_Sheet1.Cells.Get(10, 3).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(10, 3).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(10, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(10, 4).Border = LineBorder_Renderer212
        Me.FpSpread2_Sheet1.Cells.Get(10, 4).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(10, 4).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(10, 5).Border = LineBorder_Renderer213
        Me.FpSpread2_Sheet1.Cells.Get(10, 6).Border = LineBorder_Renderer214
        Me.FpSpread2_Sheet1.Cells.Get(11, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(11, 0).Border = LineBorder_Renderer215
        Me.FpSpread2_Sheet1.Cells.Get(11, 0).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(11, 0).RowSpan = 3
        Me.FpSpread2_Sheet1.Cells.Get(11, 0).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(11, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(11, 1).Border = LineBorder_Renderer216
        Me.FpSpread2_Sheet1.Cells.Get(11, 1).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(11, 1).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(11, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(11, 2).Border = LineBorder_Renderer218
        Me.FpSpread2_Sheet1.Cells.Get(11, 2).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(11, 2).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(11, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(11, 3).Border = LineBorder_Renderer219
        Me.FpSpread2_Sheet1.Cells.Get(11, 3).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(11, 3).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(11, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(11, 4).Border = LineBorder_Renderer220
        Me.FpSpread2_Sheet1.Cells.Get(11, 4).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(11, 4).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(11, 5).Border = LineBorder_Renderer221
        Me.FpSpread2_Sheet1.Cells.Get(11, 6).Border = LineBorder_Renderer222
        Me.FpSpread2_Sheet1.Cells.Get(11, 6).RowSpan = 3
        Me.FpSpread2_Sheet1.Cells.Get(12, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(12, 0).Border = LineBorder_Renderer223
        Me.FpSpread2_Sheet1.Cells.Get(12, 0).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(12, 0).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(12, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(12, 1).Border = LineBorder_Renderer224
        Me.FpSpread2_Sheet1.Cells.Get(12, 1).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(12, 1).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(12, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(12, 2).Border = LineBorder_Renderer225
        Me.FpSpread2_Sheet1.Cells.Get(12, 2).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(12, 2).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(12, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(12, 3).Border = LineBorder_Renderer226
        Me.FpSpread2_Sheet1.Cells.Get(12, 3).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(12, 3).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(12, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(12, 4).Border = LineBorder_Renderer227
        Me.FpSpread2_Sheet1.Cells.Get(12, 4).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(12, 4).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(12, 5).Border = LineBorder_Renderer229
        Me.FpSpread2_Sheet1.Cells.Get(12, 6).Border = LineBorder_Renderer230
        Me.FpSpread2_Sheet1.Cells.Get(13, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(13, 0).Border = LineBorder_Renderer231
        Me.FpSpread2_Sheet1.Cells.Get(13, 0).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(13, 0).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(13, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(13, 1).Border = LineBorder_Renderer232
        Me.FpSpread2_Sheet1.Cells.Get(13, 1).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(13, 1).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(13, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(13, 2).Border = LineBorder_Renderer233
        Me.FpSpread2_Sheet1.Cells.Get(13, 2).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(13, 2).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(13, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(13, 3).Border = LineBorder_Renderer234
        Me.FpSpread2_Sheet1.Cells.Get(13, 3).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(13, 3).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(13, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(13, 4).Border = LineBorder_Renderer235
        Me.FpSpread2_Sheet1.Cells.Get(13, 4).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(13, 4).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(13, 5).Border = LineBorder_Renderer236
        Me.FpSpread2_Sheet1.Cells.Get(13, 6).Border = LineBorder_Renderer237
        Me.FpSpread2_Sheet1.Cells.Get(14, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(14, 0).Border = LineBorder_Renderer238
        Me.FpSpread2_Sheet1.Cells.Get(14, 0).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(14, 0).RowSpan = 3
        Me.FpSpread2_Sheet1.Cells.Get(14, 0).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(14, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(14, 1).Border = LineBorder_Renderer3
        Me.FpSpread2_Sheet1.Cells.Get(14, 1).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(14, 1).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(14, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(14, 2).Border = LineBorder_Renderer4
        Me.FpSpread2_Sheet1.Cells.Get(14, 2).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(14, 2).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(14, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(14, 3).Border = LineBorder_Renderer5
        Me.FpSpread2_Sheet1.Cells.Get(14, 3).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(14, 3).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(14, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(14, 4).Border = LineBorder_Renderer6
        Me.FpSpread2_Sheet1.Cells.Get(14, 4).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(14, 4).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(14, 5).Border = LineBorder_Renderer7
        Me.FpSpread2_Sheet1.Cells.Get(14, 6).Border = LineBorder_Renderer8
        Me.FpSpread2_Sheet1.Cells.Get(14, 6).RowSpan = 3
        Me.FpSpread2_Sheet1.Cells.Get(15, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(15, 0).Border = LineBorder_Renderer9
        Me.FpSpread2_Sheet1.Cells.Get(15, 0).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(15, 0).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(15, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(15, 1).Border = LineBorder_Renderer10
        Me.FpSpread2_Sheet1.Cells.Get(15, 1).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(15, 1).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(15, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(15, 2).Border = LineBorder_Renderer11
        Me.FpSpread2_Sheet1.Cells.Get(15, 2).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(15, 2).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(15, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(15, 3).Border = LineBorder_Renderer12
        Me.FpSpread2_Sheet1.Cells.Get(15, 3).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(15, 3).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(15, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(15, 4).Border = LineBorder_Renderer14
        Me.FpSpread2_Sheet1.Cells.Get(15, 4).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(15, 4).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(15, 5).Border = LineBorder_Renderer15
        Me.FpSpread2_Sheet1.Cells.Get(15, 6).Border = LineBorder_Renderer16
        Me.FpSpread2_Sheet1.Cells.Get(16, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(16, 0).Border = LineBorder_Renderer17
        Me.FpSpread2_Sheet1.Cells.Get(16, 0).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(16, 0).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(16, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(225,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(16, 1).Border = LineBorder_Renderer18
        Me.FpSpread2_Sheet1.Cells.Get(16, 1).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(16, 1).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(16, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(16, 2).Border = LineBorder_Renderer19
        Me.FpSpread2_Sheet1.Cells.Get(16, 2).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(16, 2).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(16, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(16, 3).Border = LineBorder_Renderer20
        Me.FpSpread2_Sheet1.Cells.Get(16, 3).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(16, 3).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(16, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(220,Byte),Integer))
        Me.FpSpread2_Sheet1.Cells.Get(16, 4).Border = LineBorder_Renderer21
        Me.FpSpread2_Sheet1.Cells.Get(16, 4).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(16, 4).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(16, 5).Border = LineBorder_Renderer22
        Me.FpSpread2_Sheet1.Cells.Get(16, 6).Border = LineBorder_Renderer23
        Me.FpSpread2_Sheet1.ColumnFooter.RowCount = 0
        Me.FpSpread2_Sheet1.ColumnHeader.Visible = false
        Me.FpSpread2_Sheet1.Columns.Get(0).Width = 38!
        Me.FpSpread2_Sheet1.Columns.Get(1).Width = 88!
        Me.FpSpread2_Sheet1.Columns.Get(2).Width = 44!
        Me.FpSpread2_Sheet1.Columns.Get(3).Width = 44!
        Me.FpSpread2_Sheet1.Columns.Get(4).Width = 44!
        Me.FpSpread2_Sheet1.Columns.Get(5).Width = 44!
        Me.FpSpread2_Sheet1.Columns.Get(6).Width = 40!
        Me.FpSpread2_Sheet1.FrozenColumnCount = 5
        Me.FpSpread2_Sheet1.FrozenRowCount = 2
        Me.FpSpread2_Sheet1.RowHeader.Columns.Default.Resizable = false
        Me.FpSpread2_Sheet1.RowHeader.Visible = false
        Me.FpSpread2_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'F_HyoteiHen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 12!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1140, 690)
        Me.EXCELボタン = false
        Me.IconImage = ComControl.ComHimaForm.タイトルアイコン.黒_ボールペンと定規
        Me.MaximizeBox = false
        Me.MaximumSize = New System.Drawing.Size(1156, 728)
        Me.MenuNo = ComShare.CS.clsCst.メニューNO.教科毎の評価入力
        Me.Name = "F_HyoteiHen"
        Me.Tag = ""
        Me.Title = "評価・評定の編集"
        Me.UNDOREDO使用 = true
        Me.UNDOREDO児童リスト = Me.lstJido
        Me.UseMaximumButton = false
        Me.キャンセルボタン = true
        Me.キャンセルボタン種類 = ComControl.ComHimaFormB.キャンセル種類.上書きボタン
        テンキー使用 = true
        Me.全校年度コンボ使用 = false
        Me.印刷ボタン = ComControl.ComHimaFormB.印刷種類.通知表印刷ボタン
        Me.学期コンボ種類 = ComControl.ComHimaFormB.学期種類.使用しない
        Me.教科コンボ使用 = false
        Me.教科フレーム = ComControl.ComHimaFormB.教科フレーム種類.立て
        Me.pnlRight.ResumeLayout(false)
        Me.pnlFill.ResumeLayout(false)
        Me.pnlBase.ResumeLayout(false)
        CType(Me.picSubject6,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.picSubject7,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.picSubject8,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.picSubject4,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.picSubject9,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.picSubject1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.picSubject2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.picSubject3,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.picSubject5,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.FpSpread1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.FpSpread1_Sheet1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.FpSpread2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.FpSpread2_Sheet1,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)

End Sub
End Class
