Partial Class F_GakuBunseki
    Inherits ComControl.ComHimaFormC

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_GakuBunseki))
        Me.XlsCreator1 = New ComControl.ComExcel(Me.components)
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblRigakunen_Goukei = New System.Windows.Forms.Label()
        Me.lblRigakyu_Goukei = New System.Windows.Forms.Label()
        Me.lblRikojin_Goukei = New System.Windows.Forms.Label()
        Me.lblRiGoukei = New System.Windows.Forms.Label()
        Me.lblSangakunen_Goukei = New System.Windows.Forms.Label()
        Me.lblSangakyu_Goukei = New System.Windows.Forms.Label()
        Me.lblSankojin_Goukei = New System.Windows.Forms.Label()
        Me.lblSanGoukei = New System.Windows.Forms.Label()
        Me.lblSyagakunen_Goukei = New System.Windows.Forms.Label()
        Me.lblSyagakyu_Goukei = New System.Windows.Forms.Label()
        Me.lblSyakojin_Goukei = New System.Windows.Forms.Label()
        Me.lblSyaGoukei = New System.Windows.Forms.Label()
        Me.lblKokugakunen_Goukei = New System.Windows.Forms.Label()
        Me.lblKokugakyu_Goukei = New System.Windows.Forms.Label()
        Me.lblKokukojin_Goukei = New System.Windows.Forms.Label()
        Me.lblKokukantenName2 = New System.Windows.Forms.Label()
        Me.lblKokuGoukei = New System.Windows.Forms.Label()
        Me.lblRiGaknenkanten2 = New System.Windows.Forms.Label()
        Me.lblRiGaknenkanten1 = New System.Windows.Forms.Label()
        Me.lblRiGaknenkanten5 = New System.Windows.Forms.Label()
        Me.lblRiGaknenkanten4 = New System.Windows.Forms.Label()
        Me.lblRiGaknenkanten3 = New System.Windows.Forms.Label()
        Me.lblRikojin_B = New System.Windows.Forms.Label()
        Me.lblRikojin_A = New System.Windows.Forms.Label()
        Me.lblRiGakyukanten1 = New System.Windows.Forms.Label()
        Me.lblRikanten1 = New System.Windows.Forms.Label()
        Me.lblRikantenName1 = New System.Windows.Forms.Label()
        Me.lblRiGakyukanten5 = New System.Windows.Forms.Label()
        Me.lblRiGakyukanten4 = New System.Windows.Forms.Label()
        Me.lblRikanten5 = New System.Windows.Forms.Label()
        Me.lblRikanten4 = New System.Windows.Forms.Label()
        Me.lblRiGakyukanten3 = New System.Windows.Forms.Label()
        Me.lblRikanten3 = New System.Windows.Forms.Label()
        Me.lblRiGakyukanten2 = New System.Windows.Forms.Label()
        Me.lblRikanten2 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.lblRi_Goukei = New System.Windows.Forms.Label()
        Me.lblRi_A = New System.Windows.Forms.Label()
        Me.lblRi_B = New System.Windows.Forms.Label()
        Me.Label233 = New System.Windows.Forms.Label()
        Me.Label234 = New System.Windows.Forms.Label()
        Me.Label235 = New System.Windows.Forms.Label()
        Me.Label236 = New System.Windows.Forms.Label()
        Me.Label237 = New System.Windows.Forms.Label()
        Me.Label238 = New System.Windows.Forms.Label()
        Me.Label239 = New System.Windows.Forms.Label()
        Me.Label244 = New System.Windows.Forms.Label()
        Me.Label245 = New System.Windows.Forms.Label()
        Me.Label248 = New System.Windows.Forms.Label()
        Me.Label250 = New System.Windows.Forms.Label()
        Me.Label251 = New System.Windows.Forms.Label()
        Me.Label252 = New System.Windows.Forms.Label()
        Me.Label253 = New System.Windows.Forms.Label()
        Me.Label254 = New System.Windows.Forms.Label()
        Me.lblLineRi50 = New System.Windows.Forms.Label()
        Me.lblRikantenName5 = New System.Windows.Forms.Label()
        Me.lblRikantenName4 = New System.Windows.Forms.Label()
        Me.lblRikantenName3 = New System.Windows.Forms.Label()
        Me.lblRikantenName2 = New System.Windows.Forms.Label()
        Me.lblRigakunen_B = New System.Windows.Forms.Label()
        Me.lblRigakunen_A = New System.Windows.Forms.Label()
        Me.lblRigakyu_B = New System.Windows.Forms.Label()
        Me.lblRigakyu_A = New System.Windows.Forms.Label()
        Me.lblRiB = New System.Windows.Forms.Label()
        Me.lblRiA = New System.Windows.Forms.Label()
        Me.lblSanGaknenkanten2 = New System.Windows.Forms.Label()
        Me.lblSanGaknenkanten1 = New System.Windows.Forms.Label()
        Me.lblSanGaknenkanten5 = New System.Windows.Forms.Label()
        Me.lblSanGaknenkanten4 = New System.Windows.Forms.Label()
        Me.lblSanGaknenkanten3 = New System.Windows.Forms.Label()
        Me.lblSankojin_B = New System.Windows.Forms.Label()
        Me.lblSankojin_A = New System.Windows.Forms.Label()
        Me.lblSanGakyukanten1 = New System.Windows.Forms.Label()
        Me.lblSankanten1 = New System.Windows.Forms.Label()
        Me.lblSankantenName1 = New System.Windows.Forms.Label()
        Me.lblSanGakyukanten5 = New System.Windows.Forms.Label()
        Me.lblSanGakyukanten4 = New System.Windows.Forms.Label()
        Me.lblSankanten5 = New System.Windows.Forms.Label()
        Me.lblSankanten4 = New System.Windows.Forms.Label()
        Me.lblSanGakyukanten3 = New System.Windows.Forms.Label()
        Me.lblSankanten3 = New System.Windows.Forms.Label()
        Me.lblSanGakyukanten2 = New System.Windows.Forms.Label()
        Me.lblSankanten2 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.lblSan_Goukei = New System.Windows.Forms.Label()
        Me.lblSan_A = New System.Windows.Forms.Label()
        Me.lblSan_B = New System.Windows.Forms.Label()
        Me.Label156 = New System.Windows.Forms.Label()
        Me.Label157 = New System.Windows.Forms.Label()
        Me.Label158 = New System.Windows.Forms.Label()
        Me.Label159 = New System.Windows.Forms.Label()
        Me.Label160 = New System.Windows.Forms.Label()
        Me.Label161 = New System.Windows.Forms.Label()
        Me.Label162 = New System.Windows.Forms.Label()
        Me.Label167 = New System.Windows.Forms.Label()
        Me.Label168 = New System.Windows.Forms.Label()
        Me.Label171 = New System.Windows.Forms.Label()
        Me.Label173 = New System.Windows.Forms.Label()
        Me.Label174 = New System.Windows.Forms.Label()
        Me.Label175 = New System.Windows.Forms.Label()
        Me.Label176 = New System.Windows.Forms.Label()
        Me.Label177 = New System.Windows.Forms.Label()
        Me.lblLineSan50 = New System.Windows.Forms.Label()
        Me.lblSankantenName5 = New System.Windows.Forms.Label()
        Me.lblSankantenName4 = New System.Windows.Forms.Label()
        Me.lblSankantenName3 = New System.Windows.Forms.Label()
        Me.lblSankantenName2 = New System.Windows.Forms.Label()
        Me.lblSangakunen_B = New System.Windows.Forms.Label()
        Me.lblSangakunen_A = New System.Windows.Forms.Label()
        Me.lblSangakyu_B = New System.Windows.Forms.Label()
        Me.lblSangakyu_A = New System.Windows.Forms.Label()
        Me.lblSanB = New System.Windows.Forms.Label()
        Me.lblSanA = New System.Windows.Forms.Label()
        Me.lblSyaGaknenkanten2 = New System.Windows.Forms.Label()
        Me.lblSyaGaknenkanten1 = New System.Windows.Forms.Label()
        Me.lblSyaGaknenkanten5 = New System.Windows.Forms.Label()
        Me.lblSyaGaknenkanten4 = New System.Windows.Forms.Label()
        Me.lblSyaGaknenkanten3 = New System.Windows.Forms.Label()
        Me.lblSyakojin_B = New System.Windows.Forms.Label()
        Me.lblSyakojin_A = New System.Windows.Forms.Label()
        Me.lblKokukojin_B = New System.Windows.Forms.Label()
        Me.Label283 = New System.Windows.Forms.Label()
        Me.lblKokukanten5 = New System.Windows.Forms.Label()
        Me.Label278 = New System.Windows.Forms.Label()
        Me.lblKokukanten4 = New System.Windows.Forms.Label()
        Me.lblKokukanten1 = New System.Windows.Forms.Label()
        Me.lblKokukanten3 = New System.Windows.Forms.Label()
        Me.lblKokukojin_A = New System.Windows.Forms.Label()
        Me.lblKokukanten2 = New System.Windows.Forms.Label()
        Me.lblSyaGakyukanten1 = New System.Windows.Forms.Label()
        Me.lblSyakanten1 = New System.Windows.Forms.Label()
        Me.lblSyakantenName1 = New System.Windows.Forms.Label()
        Me.lblSyaGakyukanten5 = New System.Windows.Forms.Label()
        Me.lblSyaGakyukanten4 = New System.Windows.Forms.Label()
        Me.lblSyakanten5 = New System.Windows.Forms.Label()
        Me.lblSyakanten4 = New System.Windows.Forms.Label()
        Me.lblSyaGakyukanten3 = New System.Windows.Forms.Label()
        Me.lblSyakanten3 = New System.Windows.Forms.Label()
        Me.lblSyaGakyukanten2 = New System.Windows.Forms.Label()
        Me.lblSyakanten2 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblSya_Goukei = New System.Windows.Forms.Label()
        Me.lblSya_A = New System.Windows.Forms.Label()
        Me.lblSya_B = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.lblLineSya50 = New System.Windows.Forms.Label()
        Me.lblSyakantenName5 = New System.Windows.Forms.Label()
        Me.lblSyakantenName4 = New System.Windows.Forms.Label()
        Me.lblSyakantenName3 = New System.Windows.Forms.Label()
        Me.lblSyakantenName2 = New System.Windows.Forms.Label()
        Me.lblSyagakunen_B = New System.Windows.Forms.Label()
        Me.lblSyagakunen_A = New System.Windows.Forms.Label()
        Me.lblSyagakyu_B = New System.Windows.Forms.Label()
        Me.lblSyagakyu_A = New System.Windows.Forms.Label()
        Me.lblSyaB = New System.Windows.Forms.Label()
        Me.lblSyaA = New System.Windows.Forms.Label()
        Me.lblKokuGaknenkanten5 = New System.Windows.Forms.Label()
        Me.lblKokuGaknenkanten4 = New System.Windows.Forms.Label()
        Me.lblKokuGakyukanten5 = New System.Windows.Forms.Label()
        Me.lblKokuGakyukanten4 = New System.Windows.Forms.Label()
        Me.lblKokuGaknenkanten3 = New System.Windows.Forms.Label()
        Me.lblKokuGakyukanten3 = New System.Windows.Forms.Label()
        Me.lblKokuGaknenkanten2 = New System.Windows.Forms.Label()
        Me.lblKokuGakyukanten2 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblKoku_Goukei = New System.Windows.Forms.Label()
        Me.lblKoku_B = New System.Windows.Forms.Label()
        Me.lblKoku_A = New System.Windows.Forms.Label()
        Me.lblLineKoku50 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.lblKokuGaknenkanten1 = New System.Windows.Forms.Label()
        Me.lblKokuGakyukanten1 = New System.Windows.Forms.Label()
        Me.lblKokukantenName5 = New System.Windows.Forms.Label()
        Me.lblKokukantenName4 = New System.Windows.Forms.Label()
        Me.lblKokukantenName3 = New System.Windows.Forms.Label()
        Me.lblKokukantenName1 = New System.Windows.Forms.Label()
        Me.lblKokugakunen_B = New System.Windows.Forms.Label()
        Me.lblKokugakunen_A = New System.Windows.Forms.Label()
        Me.lblKokugakyu_B = New System.Windows.Forms.Label()
        Me.lblKokugakyu_A = New System.Windows.Forms.Label()
        Me.lblKokuB = New System.Windows.Forms.Label()
        Me.lblKokuA = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label342 = New System.Windows.Forms.Label()
        Me.sprList = New FarPoint.Win.Spread.FpSpread()
        Me.sprList_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.lstJido = New ComControl.ComListJido()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlFill.SuspendLayout()
        Me.pnlBase.SuspendLayout()
        CType(Me.picSubject6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSubject7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSubject8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSubject4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSubject9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSubject1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSubject2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSubject3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSubject5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.sprList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprList_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlFill
        '
        Me.pnlFill.Controls.Add(Me.Label1)
        Me.pnlFill.Controls.Add(Me.lstJido)
        Me.pnlFill.Controls.Add(Me.lblRigakunen_Goukei)
        Me.pnlFill.Controls.Add(Me.lblRigakyu_Goukei)
        Me.pnlFill.Controls.Add(Me.lblRikojin_Goukei)
        Me.pnlFill.Controls.Add(Me.lblRiGoukei)
        Me.pnlFill.Controls.Add(Me.lblSangakunen_Goukei)
        Me.pnlFill.Controls.Add(Me.lblSangakyu_Goukei)
        Me.pnlFill.Controls.Add(Me.lblSankojin_Goukei)
        Me.pnlFill.Controls.Add(Me.lblSanGoukei)
        Me.pnlFill.Controls.Add(Me.lblSyagakunen_Goukei)
        Me.pnlFill.Controls.Add(Me.lblSyagakyu_Goukei)
        Me.pnlFill.Controls.Add(Me.lblSyakojin_Goukei)
        Me.pnlFill.Controls.Add(Me.lblSyaGoukei)
        Me.pnlFill.Controls.Add(Me.lblKokugakunen_Goukei)
        Me.pnlFill.Controls.Add(Me.lblKokugakyu_Goukei)
        Me.pnlFill.Controls.Add(Me.lblKokukojin_Goukei)
        Me.pnlFill.Controls.Add(Me.lblKokukantenName2)
        Me.pnlFill.Controls.Add(Me.lblKokuGoukei)
        Me.pnlFill.Controls.Add(Me.lblRiGaknenkanten2)
        Me.pnlFill.Controls.Add(Me.lblRiGaknenkanten1)
        Me.pnlFill.Controls.Add(Me.lblRiGaknenkanten5)
        Me.pnlFill.Controls.Add(Me.lblRiGaknenkanten4)
        Me.pnlFill.Controls.Add(Me.lblRiGaknenkanten3)
        Me.pnlFill.Controls.Add(Me.lblRikojin_B)
        Me.pnlFill.Controls.Add(Me.lblRikojin_A)
        Me.pnlFill.Controls.Add(Me.lblRiGakyukanten1)
        Me.pnlFill.Controls.Add(Me.lblRikanten1)
        Me.pnlFill.Controls.Add(Me.lblRikantenName1)
        Me.pnlFill.Controls.Add(Me.lblRiGakyukanten5)
        Me.pnlFill.Controls.Add(Me.lblRiGakyukanten4)
        Me.pnlFill.Controls.Add(Me.lblRikanten5)
        Me.pnlFill.Controls.Add(Me.lblRikanten4)
        Me.pnlFill.Controls.Add(Me.lblRiGakyukanten3)
        Me.pnlFill.Controls.Add(Me.lblRikanten3)
        Me.pnlFill.Controls.Add(Me.lblRiGakyukanten2)
        Me.pnlFill.Controls.Add(Me.lblRikanten2)
        Me.pnlFill.Controls.Add(Me.Panel7)
        Me.pnlFill.Controls.Add(Me.lblRikantenName5)
        Me.pnlFill.Controls.Add(Me.lblRikantenName4)
        Me.pnlFill.Controls.Add(Me.lblRikantenName3)
        Me.pnlFill.Controls.Add(Me.lblRikantenName2)
        Me.pnlFill.Controls.Add(Me.lblRigakunen_B)
        Me.pnlFill.Controls.Add(Me.lblRigakunen_A)
        Me.pnlFill.Controls.Add(Me.lblRigakyu_B)
        Me.pnlFill.Controls.Add(Me.lblRigakyu_A)
        Me.pnlFill.Controls.Add(Me.lblRiB)
        Me.pnlFill.Controls.Add(Me.lblRiA)
        Me.pnlFill.Controls.Add(Me.lblSanGaknenkanten2)
        Me.pnlFill.Controls.Add(Me.lblSanGaknenkanten1)
        Me.pnlFill.Controls.Add(Me.lblSanGaknenkanten5)
        Me.pnlFill.Controls.Add(Me.lblSanGaknenkanten4)
        Me.pnlFill.Controls.Add(Me.lblSanGaknenkanten3)
        Me.pnlFill.Controls.Add(Me.lblSankojin_B)
        Me.pnlFill.Controls.Add(Me.lblSankojin_A)
        Me.pnlFill.Controls.Add(Me.lblSanGakyukanten1)
        Me.pnlFill.Controls.Add(Me.lblSankanten1)
        Me.pnlFill.Controls.Add(Me.lblSankantenName1)
        Me.pnlFill.Controls.Add(Me.lblSanGakyukanten5)
        Me.pnlFill.Controls.Add(Me.lblSanGakyukanten4)
        Me.pnlFill.Controls.Add(Me.lblSankanten5)
        Me.pnlFill.Controls.Add(Me.lblSankanten4)
        Me.pnlFill.Controls.Add(Me.lblSanGakyukanten3)
        Me.pnlFill.Controls.Add(Me.lblSankanten3)
        Me.pnlFill.Controls.Add(Me.lblSanGakyukanten2)
        Me.pnlFill.Controls.Add(Me.lblSankanten2)
        Me.pnlFill.Controls.Add(Me.Panel5)
        Me.pnlFill.Controls.Add(Me.lblSankantenName5)
        Me.pnlFill.Controls.Add(Me.lblSankantenName4)
        Me.pnlFill.Controls.Add(Me.lblSankantenName3)
        Me.pnlFill.Controls.Add(Me.lblSankantenName2)
        Me.pnlFill.Controls.Add(Me.lblSangakunen_B)
        Me.pnlFill.Controls.Add(Me.lblSangakunen_A)
        Me.pnlFill.Controls.Add(Me.lblSangakyu_B)
        Me.pnlFill.Controls.Add(Me.lblSangakyu_A)
        Me.pnlFill.Controls.Add(Me.lblSanB)
        Me.pnlFill.Controls.Add(Me.lblSanA)
        Me.pnlFill.Controls.Add(Me.lblSyaGaknenkanten2)
        Me.pnlFill.Controls.Add(Me.lblSyaGaknenkanten1)
        Me.pnlFill.Controls.Add(Me.lblSyaGaknenkanten5)
        Me.pnlFill.Controls.Add(Me.lblSyaGaknenkanten4)
        Me.pnlFill.Controls.Add(Me.lblSyaGaknenkanten3)
        Me.pnlFill.Controls.Add(Me.lblSyakojin_B)
        Me.pnlFill.Controls.Add(Me.lblSyakojin_A)
        Me.pnlFill.Controls.Add(Me.lblKokukojin_B)
        Me.pnlFill.Controls.Add(Me.Label283)
        Me.pnlFill.Controls.Add(Me.lblKokukanten5)
        Me.pnlFill.Controls.Add(Me.Label278)
        Me.pnlFill.Controls.Add(Me.lblKokukanten4)
        Me.pnlFill.Controls.Add(Me.lblKokukanten1)
        Me.pnlFill.Controls.Add(Me.lblKokukanten3)
        Me.pnlFill.Controls.Add(Me.lblKokukojin_A)
        Me.pnlFill.Controls.Add(Me.lblKokukanten2)
        Me.pnlFill.Controls.Add(Me.lblSyaGakyukanten1)
        Me.pnlFill.Controls.Add(Me.lblSyakanten1)
        Me.pnlFill.Controls.Add(Me.lblSyakantenName1)
        Me.pnlFill.Controls.Add(Me.lblSyaGakyukanten5)
        Me.pnlFill.Controls.Add(Me.lblSyaGakyukanten4)
        Me.pnlFill.Controls.Add(Me.lblSyakanten5)
        Me.pnlFill.Controls.Add(Me.lblSyakanten4)
        Me.pnlFill.Controls.Add(Me.lblSyaGakyukanten3)
        Me.pnlFill.Controls.Add(Me.lblSyakanten3)
        Me.pnlFill.Controls.Add(Me.lblSyaGakyukanten2)
        Me.pnlFill.Controls.Add(Me.lblSyakanten2)
        Me.pnlFill.Controls.Add(Me.Panel3)
        Me.pnlFill.Controls.Add(Me.lblSyakantenName5)
        Me.pnlFill.Controls.Add(Me.lblSyakantenName4)
        Me.pnlFill.Controls.Add(Me.lblSyakantenName3)
        Me.pnlFill.Controls.Add(Me.lblSyakantenName2)
        Me.pnlFill.Controls.Add(Me.lblSyagakunen_B)
        Me.pnlFill.Controls.Add(Me.lblSyagakunen_A)
        Me.pnlFill.Controls.Add(Me.lblSyagakyu_B)
        Me.pnlFill.Controls.Add(Me.lblSyagakyu_A)
        Me.pnlFill.Controls.Add(Me.lblSyaB)
        Me.pnlFill.Controls.Add(Me.lblSyaA)
        Me.pnlFill.Controls.Add(Me.lblKokuGaknenkanten5)
        Me.pnlFill.Controls.Add(Me.lblKokuGaknenkanten4)
        Me.pnlFill.Controls.Add(Me.lblKokuGakyukanten5)
        Me.pnlFill.Controls.Add(Me.lblKokuGakyukanten4)
        Me.pnlFill.Controls.Add(Me.lblKokuGaknenkanten3)
        Me.pnlFill.Controls.Add(Me.lblKokuGakyukanten3)
        Me.pnlFill.Controls.Add(Me.lblKokuGaknenkanten2)
        Me.pnlFill.Controls.Add(Me.lblKokuGakyukanten2)
        Me.pnlFill.Controls.Add(Me.Panel2)
        Me.pnlFill.Controls.Add(Me.lblKokuGaknenkanten1)
        Me.pnlFill.Controls.Add(Me.lblKokuGakyukanten1)
        Me.pnlFill.Controls.Add(Me.lblKokukantenName5)
        Me.pnlFill.Controls.Add(Me.lblKokukantenName4)
        Me.pnlFill.Controls.Add(Me.lblKokukantenName3)
        Me.pnlFill.Controls.Add(Me.lblKokukantenName1)
        Me.pnlFill.Controls.Add(Me.lblKokugakunen_B)
        Me.pnlFill.Controls.Add(Me.lblKokugakunen_A)
        Me.pnlFill.Controls.Add(Me.lblKokugakyu_B)
        Me.pnlFill.Controls.Add(Me.lblKokugakyu_A)
        Me.pnlFill.Controls.Add(Me.lblKokuB)
        Me.pnlFill.Controls.Add(Me.lblKokuA)
        Me.pnlFill.Controls.Add(Me.Label17)
        Me.pnlFill.Controls.Add(Me.Label16)
        Me.pnlFill.Controls.Add(Me.Label3)
        Me.pnlFill.Controls.Add(Me.Label14)
        Me.pnlFill.Controls.Add(Me.Label13)
        Me.pnlFill.Controls.Add(Me.Label12)
        Me.pnlFill.Controls.Add(Me.Label11)
        Me.pnlFill.Controls.Add(Me.Label10)
        Me.pnlFill.Controls.Add(Me.Label8)
        Me.pnlFill.Controls.Add(Me.Label4)
        Me.pnlFill.Controls.Add(Me.Label5)
        Me.pnlFill.Controls.Add(Me.Label24)
        Me.pnlFill.Controls.Add(Me.Label26)
        Me.pnlFill.Controls.Add(Me.Label342)
        Me.pnlFill.Controls.Add(Me.sprList)
        Me.cmbSubject.Location = New System.Drawing.Point(32, 7)
        Me.pnlUndoRedo.Location = New System.Drawing.Point(932, 65)
        '
        'XlsCreator1
        '
        Me.XlsCreator1.AppParams = Nothing
        Me.XlsCreator1.ChangeNameAddressMode = False
        Me.XlsCreator1.ChangeRefSheetAddressMode = False
        Me.XlsCreator1.TemporaryPath = Nothing
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.LightYellow
        Me.Label6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!)
        Me.Label6.Location = New System.Drawing.Point(33, -24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(367, 19)
        Me.Label6.TabIndex = 1990
        Me.Label6.Text = "学力調査トレーニングの得点を入力します。"
        '
        'lblRigakunen_Goukei
        '
        Me.lblRigakunen_Goukei.BackColor = System.Drawing.Color.White
        Me.lblRigakunen_Goukei.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRigakunen_Goukei.Location = New System.Drawing.Point(329, 495)
        Me.lblRigakunen_Goukei.Name = "lblRigakunen_Goukei"
        Me.lblRigakunen_Goukei.Size = New System.Drawing.Size(41, 41)
        Me.lblRigakunen_Goukei.TabIndex = 2243
        Me.lblRigakunen_Goukei.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRigakyu_Goukei
        '
        Me.lblRigakyu_Goukei.BackColor = System.Drawing.Color.White
        Me.lblRigakyu_Goukei.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRigakyu_Goukei.Location = New System.Drawing.Point(290, 495)
        Me.lblRigakyu_Goukei.Name = "lblRigakyu_Goukei"
        Me.lblRigakyu_Goukei.Size = New System.Drawing.Size(40, 41)
        Me.lblRigakyu_Goukei.TabIndex = 2242
        Me.lblRigakyu_Goukei.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRikojin_Goukei
        '
        Me.lblRikojin_Goukei.BackColor = System.Drawing.Color.White
        Me.lblRikojin_Goukei.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRikojin_Goukei.Location = New System.Drawing.Point(251, 495)
        Me.lblRikojin_Goukei.Name = "lblRikojin_Goukei"
        Me.lblRikojin_Goukei.Size = New System.Drawing.Size(40, 41)
        Me.lblRikojin_Goukei.TabIndex = 2241
        Me.lblRikojin_Goukei.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRiGoukei
        '
        Me.lblRiGoukei.BackColor = System.Drawing.Color.White
        Me.lblRiGoukei.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRiGoukei.Location = New System.Drawing.Point(191, 495)
        Me.lblRiGoukei.Name = "lblRiGoukei"
        Me.lblRiGoukei.Size = New System.Drawing.Size(63, 41)
        Me.lblRiGoukei.TabIndex = 2240
        Me.lblRiGoukei.Text = "合計"
        Me.lblRiGoukei.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSangakunen_Goukei
        '
        Me.lblSangakunen_Goukei.BackColor = System.Drawing.Color.White
        Me.lblSangakunen_Goukei.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSangakunen_Goukei.Location = New System.Drawing.Point(329, 376)
        Me.lblSangakunen_Goukei.Name = "lblSangakunen_Goukei"
        Me.lblSangakunen_Goukei.Size = New System.Drawing.Size(41, 41)
        Me.lblSangakunen_Goukei.TabIndex = 2239
        Me.lblSangakunen_Goukei.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSangakyu_Goukei
        '
        Me.lblSangakyu_Goukei.BackColor = System.Drawing.Color.White
        Me.lblSangakyu_Goukei.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSangakyu_Goukei.Location = New System.Drawing.Point(290, 376)
        Me.lblSangakyu_Goukei.Name = "lblSangakyu_Goukei"
        Me.lblSangakyu_Goukei.Size = New System.Drawing.Size(40, 41)
        Me.lblSangakyu_Goukei.TabIndex = 2238
        Me.lblSangakyu_Goukei.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSankojin_Goukei
        '
        Me.lblSankojin_Goukei.BackColor = System.Drawing.Color.White
        Me.lblSankojin_Goukei.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSankojin_Goukei.Location = New System.Drawing.Point(251, 376)
        Me.lblSankojin_Goukei.Name = "lblSankojin_Goukei"
        Me.lblSankojin_Goukei.Size = New System.Drawing.Size(40, 41)
        Me.lblSankojin_Goukei.TabIndex = 2237
        Me.lblSankojin_Goukei.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSanGoukei
        '
        Me.lblSanGoukei.BackColor = System.Drawing.Color.White
        Me.lblSanGoukei.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSanGoukei.Location = New System.Drawing.Point(191, 376)
        Me.lblSanGoukei.Name = "lblSanGoukei"
        Me.lblSanGoukei.Size = New System.Drawing.Size(63, 41)
        Me.lblSanGoukei.TabIndex = 2236
        Me.lblSanGoukei.Text = "合計"
        Me.lblSanGoukei.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyagakunen_Goukei
        '
        Me.lblSyagakunen_Goukei.BackColor = System.Drawing.Color.White
        Me.lblSyagakunen_Goukei.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSyagakunen_Goukei.Location = New System.Drawing.Point(329, 257)
        Me.lblSyagakunen_Goukei.Name = "lblSyagakunen_Goukei"
        Me.lblSyagakunen_Goukei.Size = New System.Drawing.Size(41, 41)
        Me.lblSyagakunen_Goukei.TabIndex = 2235
        Me.lblSyagakunen_Goukei.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyagakyu_Goukei
        '
        Me.lblSyagakyu_Goukei.BackColor = System.Drawing.Color.White
        Me.lblSyagakyu_Goukei.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSyagakyu_Goukei.Location = New System.Drawing.Point(290, 257)
        Me.lblSyagakyu_Goukei.Name = "lblSyagakyu_Goukei"
        Me.lblSyagakyu_Goukei.Size = New System.Drawing.Size(40, 41)
        Me.lblSyagakyu_Goukei.TabIndex = 2234
        Me.lblSyagakyu_Goukei.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyakojin_Goukei
        '
        Me.lblSyakojin_Goukei.BackColor = System.Drawing.Color.White
        Me.lblSyakojin_Goukei.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSyakojin_Goukei.Location = New System.Drawing.Point(251, 257)
        Me.lblSyakojin_Goukei.Name = "lblSyakojin_Goukei"
        Me.lblSyakojin_Goukei.Size = New System.Drawing.Size(40, 41)
        Me.lblSyakojin_Goukei.TabIndex = 2233
        Me.lblSyakojin_Goukei.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyaGoukei
        '
        Me.lblSyaGoukei.BackColor = System.Drawing.Color.White
        Me.lblSyaGoukei.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSyaGoukei.Location = New System.Drawing.Point(191, 257)
        Me.lblSyaGoukei.Name = "lblSyaGoukei"
        Me.lblSyaGoukei.Size = New System.Drawing.Size(63, 41)
        Me.lblSyaGoukei.TabIndex = 2232
        Me.lblSyaGoukei.Text = "合計"
        Me.lblSyaGoukei.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokugakunen_Goukei
        '
        Me.lblKokugakunen_Goukei.BackColor = System.Drawing.Color.White
        Me.lblKokugakunen_Goukei.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokugakunen_Goukei.Location = New System.Drawing.Point(329, 138)
        Me.lblKokugakunen_Goukei.Name = "lblKokugakunen_Goukei"
        Me.lblKokugakunen_Goukei.Size = New System.Drawing.Size(41, 41)
        Me.lblKokugakunen_Goukei.TabIndex = 2231
        Me.lblKokugakunen_Goukei.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokugakyu_Goukei
        '
        Me.lblKokugakyu_Goukei.BackColor = System.Drawing.Color.White
        Me.lblKokugakyu_Goukei.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokugakyu_Goukei.Location = New System.Drawing.Point(290, 138)
        Me.lblKokugakyu_Goukei.Name = "lblKokugakyu_Goukei"
        Me.lblKokugakyu_Goukei.Size = New System.Drawing.Size(40, 41)
        Me.lblKokugakyu_Goukei.TabIndex = 2230
        Me.lblKokugakyu_Goukei.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokukojin_Goukei
        '
        Me.lblKokukojin_Goukei.BackColor = System.Drawing.Color.White
        Me.lblKokukojin_Goukei.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokukojin_Goukei.Location = New System.Drawing.Point(251, 138)
        Me.lblKokukojin_Goukei.Name = "lblKokukojin_Goukei"
        Me.lblKokukojin_Goukei.Size = New System.Drawing.Size(40, 41)
        Me.lblKokukojin_Goukei.TabIndex = 2229
        Me.lblKokukojin_Goukei.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokukantenName2
        '
        Me.lblKokukantenName2.BackColor = System.Drawing.Color.White
        Me.lblKokukantenName2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokukantenName2.Location = New System.Drawing.Point(667, 83)
        Me.lblKokukantenName2.Name = "lblKokukantenName2"
        Me.lblKokukantenName2.Size = New System.Drawing.Size(86, 25)
        Me.lblKokukantenName2.TabIndex = 2069
        Me.lblKokukantenName2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokuGoukei
        '
        Me.lblKokuGoukei.BackColor = System.Drawing.Color.White
        Me.lblKokuGoukei.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokuGoukei.Location = New System.Drawing.Point(191, 138)
        Me.lblKokuGoukei.Name = "lblKokuGoukei"
        Me.lblKokuGoukei.Size = New System.Drawing.Size(63, 41)
        Me.lblKokuGoukei.TabIndex = 2228
        Me.lblKokuGoukei.Text = "合計"
        Me.lblKokuGoukei.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRiGaknenkanten2
        '
        Me.lblRiGaknenkanten2.BackColor = System.Drawing.Color.White
        Me.lblRiGaknenkanten2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRiGaknenkanten2.Location = New System.Drawing.Point(830, 440)
        Me.lblRiGaknenkanten2.Name = "lblRiGaknenkanten2"
        Me.lblRiGaknenkanten2.Size = New System.Drawing.Size(41, 25)
        Me.lblRiGaknenkanten2.TabIndex = 2220
        Me.lblRiGaknenkanten2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRiGaknenkanten1
        '
        Me.lblRiGaknenkanten1.BackColor = System.Drawing.Color.White
        Me.lblRiGaknenkanten1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRiGaknenkanten1.Location = New System.Drawing.Point(830, 416)
        Me.lblRiGaknenkanten1.Name = "lblRiGaknenkanten1"
        Me.lblRiGaknenkanten1.Size = New System.Drawing.Size(41, 25)
        Me.lblRiGaknenkanten1.TabIndex = 2219
        Me.lblRiGaknenkanten1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRiGaknenkanten5
        '
        Me.lblRiGaknenkanten5.BackColor = System.Drawing.Color.White
        Me.lblRiGaknenkanten5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRiGaknenkanten5.Location = New System.Drawing.Point(830, 511)
        Me.lblRiGaknenkanten5.Name = "lblRiGaknenkanten5"
        Me.lblRiGaknenkanten5.Size = New System.Drawing.Size(41, 25)
        Me.lblRiGaknenkanten5.TabIndex = 2218
        Me.lblRiGaknenkanten5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRiGaknenkanten4
        '
        Me.lblRiGaknenkanten4.BackColor = System.Drawing.Color.White
        Me.lblRiGaknenkanten4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRiGaknenkanten4.Location = New System.Drawing.Point(830, 488)
        Me.lblRiGaknenkanten4.Name = "lblRiGaknenkanten4"
        Me.lblRiGaknenkanten4.Size = New System.Drawing.Size(41, 25)
        Me.lblRiGaknenkanten4.TabIndex = 2217
        Me.lblRiGaknenkanten4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRiGaknenkanten3
        '
        Me.lblRiGaknenkanten3.BackColor = System.Drawing.Color.White
        Me.lblRiGaknenkanten3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRiGaknenkanten3.Location = New System.Drawing.Point(830, 464)
        Me.lblRiGaknenkanten3.Name = "lblRiGaknenkanten3"
        Me.lblRiGaknenkanten3.Size = New System.Drawing.Size(41, 25)
        Me.lblRiGaknenkanten3.TabIndex = 2216
        Me.lblRiGaknenkanten3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRikojin_B
        '
        Me.lblRikojin_B.BackColor = System.Drawing.Color.White
        Me.lblRikojin_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRikojin_B.Location = New System.Drawing.Point(251, 456)
        Me.lblRikojin_B.Name = "lblRikojin_B"
        Me.lblRikojin_B.Size = New System.Drawing.Size(40, 41)
        Me.lblRikojin_B.TabIndex = 2194
        Me.lblRikojin_B.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRikojin_A
        '
        Me.lblRikojin_A.BackColor = System.Drawing.Color.White
        Me.lblRikojin_A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRikojin_A.Location = New System.Drawing.Point(251, 416)
        Me.lblRikojin_A.Name = "lblRikojin_A"
        Me.lblRikojin_A.Size = New System.Drawing.Size(40, 41)
        Me.lblRikojin_A.TabIndex = 2215
        Me.lblRikojin_A.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRiGakyukanten1
        '
        Me.lblRiGakyukanten1.BackColor = System.Drawing.Color.White
        Me.lblRiGakyukanten1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRiGakyukanten1.Location = New System.Drawing.Point(791, 416)
        Me.lblRiGakyukanten1.Name = "lblRiGakyukanten1"
        Me.lblRiGakyukanten1.Size = New System.Drawing.Size(41, 25)
        Me.lblRiGakyukanten1.TabIndex = 2214
        Me.lblRiGakyukanten1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRikanten1
        '
        Me.lblRikanten1.BackColor = System.Drawing.Color.White
        Me.lblRikanten1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRikanten1.Location = New System.Drawing.Point(752, 416)
        Me.lblRikanten1.Name = "lblRikanten1"
        Me.lblRikanten1.Size = New System.Drawing.Size(40, 25)
        Me.lblRikanten1.TabIndex = 2213
        Me.lblRikanten1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRikantenName1
        '
        Me.lblRikantenName1.BackColor = System.Drawing.Color.White
        Me.lblRikantenName1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRikantenName1.Location = New System.Drawing.Point(667, 416)
        Me.lblRikantenName1.Name = "lblRikantenName1"
        Me.lblRikantenName1.Size = New System.Drawing.Size(86, 25)
        Me.lblRikantenName1.TabIndex = 2212
        Me.lblRikantenName1.Text = "思考・表現"
        Me.lblRikantenName1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRiGakyukanten5
        '
        Me.lblRiGakyukanten5.BackColor = System.Drawing.Color.White
        Me.lblRiGakyukanten5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRiGakyukanten5.Location = New System.Drawing.Point(791, 511)
        Me.lblRiGakyukanten5.Name = "lblRiGakyukanten5"
        Me.lblRiGakyukanten5.Size = New System.Drawing.Size(41, 25)
        Me.lblRiGakyukanten5.TabIndex = 2211
        Me.lblRiGakyukanten5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRiGakyukanten4
        '
        Me.lblRiGakyukanten4.BackColor = System.Drawing.Color.White
        Me.lblRiGakyukanten4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRiGakyukanten4.Location = New System.Drawing.Point(791, 488)
        Me.lblRiGakyukanten4.Name = "lblRiGakyukanten4"
        Me.lblRiGakyukanten4.Size = New System.Drawing.Size(41, 25)
        Me.lblRiGakyukanten4.TabIndex = 2210
        Me.lblRiGakyukanten4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRikanten5
        '
        Me.lblRikanten5.BackColor = System.Drawing.Color.White
        Me.lblRikanten5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRikanten5.Location = New System.Drawing.Point(752, 511)
        Me.lblRikanten5.Name = "lblRikanten5"
        Me.lblRikanten5.Size = New System.Drawing.Size(40, 25)
        Me.lblRikanten5.TabIndex = 2209
        Me.lblRikanten5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRikanten4
        '
        Me.lblRikanten4.BackColor = System.Drawing.Color.White
        Me.lblRikanten4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRikanten4.Location = New System.Drawing.Point(752, 488)
        Me.lblRikanten4.Name = "lblRikanten4"
        Me.lblRikanten4.Size = New System.Drawing.Size(40, 25)
        Me.lblRikanten4.TabIndex = 2208
        Me.lblRikanten4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRiGakyukanten3
        '
        Me.lblRiGakyukanten3.BackColor = System.Drawing.Color.White
        Me.lblRiGakyukanten3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRiGakyukanten3.Location = New System.Drawing.Point(791, 464)
        Me.lblRiGakyukanten3.Name = "lblRiGakyukanten3"
        Me.lblRiGakyukanten3.Size = New System.Drawing.Size(41, 25)
        Me.lblRiGakyukanten3.TabIndex = 2207
        Me.lblRiGakyukanten3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRikanten3
        '
        Me.lblRikanten3.BackColor = System.Drawing.Color.White
        Me.lblRikanten3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRikanten3.Location = New System.Drawing.Point(752, 464)
        Me.lblRikanten3.Name = "lblRikanten3"
        Me.lblRikanten3.Size = New System.Drawing.Size(40, 25)
        Me.lblRikanten3.TabIndex = 2206
        Me.lblRikanten3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRiGakyukanten2
        '
        Me.lblRiGakyukanten2.BackColor = System.Drawing.Color.White
        Me.lblRiGakyukanten2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRiGakyukanten2.Location = New System.Drawing.Point(791, 440)
        Me.lblRiGakyukanten2.Name = "lblRiGakyukanten2"
        Me.lblRiGakyukanten2.Size = New System.Drawing.Size(41, 25)
        Me.lblRiGakyukanten2.TabIndex = 2205
        Me.lblRiGakyukanten2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRikanten2
        '
        Me.lblRikanten2.BackColor = System.Drawing.Color.White
        Me.lblRikanten2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRikanten2.Location = New System.Drawing.Point(752, 440)
        Me.lblRikanten2.Name = "lblRikanten2"
        Me.lblRikanten2.Size = New System.Drawing.Size(40, 25)
        Me.lblRikanten2.TabIndex = 2204
        Me.lblRikanten2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.White
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel7.Controls.Add(Me.lblRi_Goukei)
        Me.Panel7.Controls.Add(Me.lblRi_A)
        Me.Panel7.Controls.Add(Me.lblRi_B)
        Me.Panel7.Controls.Add(Me.Label233)
        Me.Panel7.Controls.Add(Me.Label234)
        Me.Panel7.Controls.Add(Me.Label235)
        Me.Panel7.Controls.Add(Me.Label236)
        Me.Panel7.Controls.Add(Me.Label237)
        Me.Panel7.Controls.Add(Me.Label238)
        Me.Panel7.Controls.Add(Me.Label239)
        Me.Panel7.Controls.Add(Me.Label244)
        Me.Panel7.Controls.Add(Me.Label245)
        Me.Panel7.Controls.Add(Me.Label248)
        Me.Panel7.Controls.Add(Me.Label250)
        Me.Panel7.Controls.Add(Me.Label251)
        Me.Panel7.Controls.Add(Me.Label252)
        Me.Panel7.Controls.Add(Me.Label253)
        Me.Panel7.Controls.Add(Me.Label254)
        Me.Panel7.Controls.Add(Me.lblLineRi50)
        Me.Panel7.Location = New System.Drawing.Point(369, 416)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(299, 120)
        Me.Panel7.TabIndex = 2203
        '
        'lblRi_Goukei
        '
        Me.lblRi_Goukei.BackColor = System.Drawing.Color.Blue
        Me.lblRi_Goukei.Location = New System.Drawing.Point(0, 86)
        Me.lblRi_Goukei.Name = "lblRi_Goukei"
        Me.lblRi_Goukei.Size = New System.Drawing.Size(138, 25)
        Me.lblRi_Goukei.TabIndex = 2039
        '
        'lblRi_A
        '
        Me.lblRi_A.BackColor = System.Drawing.Color.Blue
        Me.lblRi_A.Location = New System.Drawing.Point(0, 7)
        Me.lblRi_A.Name = "lblRi_A"
        Me.lblRi_A.Size = New System.Drawing.Size(123, 25)
        Me.lblRi_A.TabIndex = 2035
        '
        'lblRi_B
        '
        Me.lblRi_B.BackColor = System.Drawing.Color.Blue
        Me.lblRi_B.Location = New System.Drawing.Point(0, 47)
        Me.lblRi_B.Name = "lblRi_B"
        Me.lblRi_B.Size = New System.Drawing.Size(108, 25)
        Me.lblRi_B.TabIndex = 2034
        '
        'Label233
        '
        Me.Label233.BackColor = System.Drawing.Color.White
        Me.Label233.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label233.ForeColor = System.Drawing.Color.Green
        Me.Label233.Location = New System.Drawing.Point(6, 238)
        Me.Label233.Name = "Label233"
        Me.Label233.Size = New System.Drawing.Size(23, 12)
        Me.Label233.TabIndex = 1586
        Me.Label233.Text = "100"
        Me.Label233.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label234
        '
        Me.Label234.BackColor = System.Drawing.Color.White
        Me.Label234.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label234.ForeColor = System.Drawing.Color.Fuchsia
        Me.Label234.Location = New System.Drawing.Point(6, 202)
        Me.Label234.Name = "Label234"
        Me.Label234.Size = New System.Drawing.Size(23, 12)
        Me.Label234.TabIndex = 1584
        Me.Label234.Text = "100"
        Me.Label234.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label235
        '
        Me.Label235.BackColor = System.Drawing.Color.White
        Me.Label235.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label235.ForeColor = System.Drawing.Color.Blue
        Me.Label235.Location = New System.Drawing.Point(6, 220)
        Me.Label235.Name = "Label235"
        Me.Label235.Size = New System.Drawing.Size(23, 12)
        Me.Label235.TabIndex = 1585
        Me.Label235.Text = "100"
        Me.Label235.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label236
        '
        Me.Label236.BackColor = System.Drawing.Color.White
        Me.Label236.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label236.ForeColor = System.Drawing.Color.Green
        Me.Label236.Location = New System.Drawing.Point(186, 237)
        Me.Label236.Name = "Label236"
        Me.Label236.Size = New System.Drawing.Size(23, 12)
        Me.Label236.TabIndex = 1583
        Me.Label236.Text = "100"
        Me.Label236.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label237
        '
        Me.Label237.BackColor = System.Drawing.Color.White
        Me.Label237.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label237.ForeColor = System.Drawing.Color.Fuchsia
        Me.Label237.Location = New System.Drawing.Point(186, 201)
        Me.Label237.Name = "Label237"
        Me.Label237.Size = New System.Drawing.Size(23, 12)
        Me.Label237.TabIndex = 1581
        Me.Label237.Text = "100"
        Me.Label237.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label238
        '
        Me.Label238.BackColor = System.Drawing.Color.White
        Me.Label238.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label238.ForeColor = System.Drawing.Color.Blue
        Me.Label238.Location = New System.Drawing.Point(186, 219)
        Me.Label238.Name = "Label238"
        Me.Label238.Size = New System.Drawing.Size(23, 12)
        Me.Label238.TabIndex = 1582
        Me.Label238.Text = "100"
        Me.Label238.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label239
        '
        Me.Label239.BackColor = System.Drawing.Color.White
        Me.Label239.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label239.ForeColor = System.Drawing.Color.Green
        Me.Label239.Location = New System.Drawing.Point(189, 149)
        Me.Label239.Name = "Label239"
        Me.Label239.Size = New System.Drawing.Size(23, 12)
        Me.Label239.TabIndex = 1580
        Me.Label239.Text = "100"
        Me.Label239.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label244
        '
        Me.Label244.AutoSize = True
        Me.Label244.BackColor = System.Drawing.Color.White
        Me.Label244.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label244.ForeColor = System.Drawing.Color.Green
        Me.Label244.Location = New System.Drawing.Point(210, 150)
        Me.Label244.Name = "Label244"
        Me.Label244.Size = New System.Drawing.Size(11, 12)
        Me.Label244.TabIndex = 1568
        Me.Label244.Text = "%"
        '
        'Label245
        '
        Me.Label245.AutoSize = True
        Me.Label245.BackColor = System.Drawing.Color.White
        Me.Label245.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label245.ForeColor = System.Drawing.Color.Blue
        Me.Label245.Location = New System.Drawing.Point(210, 132)
        Me.Label245.Name = "Label245"
        Me.Label245.Size = New System.Drawing.Size(11, 12)
        Me.Label245.TabIndex = 1567
        Me.Label245.Text = "%"
        '
        'Label248
        '
        Me.Label248.AutoSize = True
        Me.Label248.BackColor = System.Drawing.Color.White
        Me.Label248.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label248.ForeColor = System.Drawing.Color.Green
        Me.Label248.Location = New System.Drawing.Point(31, 239)
        Me.Label248.Name = "Label248"
        Me.Label248.Size = New System.Drawing.Size(11, 12)
        Me.Label248.TabIndex = 1574
        Me.Label248.Text = "%"
        '
        'Label250
        '
        Me.Label250.AutoSize = True
        Me.Label250.BackColor = System.Drawing.Color.White
        Me.Label250.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label250.ForeColor = System.Drawing.Color.Blue
        Me.Label250.Location = New System.Drawing.Point(31, 221)
        Me.Label250.Name = "Label250"
        Me.Label250.Size = New System.Drawing.Size(11, 12)
        Me.Label250.TabIndex = 1573
        Me.Label250.Text = "%"
        '
        'Label251
        '
        Me.Label251.AutoSize = True
        Me.Label251.BackColor = System.Drawing.Color.White
        Me.Label251.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label251.ForeColor = System.Drawing.Color.Fuchsia
        Me.Label251.Location = New System.Drawing.Point(31, 203)
        Me.Label251.Name = "Label251"
        Me.Label251.Size = New System.Drawing.Size(11, 12)
        Me.Label251.TabIndex = 1572
        Me.Label251.Text = "%"
        '
        'Label252
        '
        Me.Label252.AutoSize = True
        Me.Label252.BackColor = System.Drawing.Color.White
        Me.Label252.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label252.ForeColor = System.Drawing.Color.Fuchsia
        Me.Label252.Location = New System.Drawing.Point(210, 202)
        Me.Label252.Name = "Label252"
        Me.Label252.Size = New System.Drawing.Size(11, 12)
        Me.Label252.TabIndex = 1569
        Me.Label252.Text = "%"
        '
        'Label253
        '
        Me.Label253.AutoSize = True
        Me.Label253.BackColor = System.Drawing.Color.White
        Me.Label253.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label253.ForeColor = System.Drawing.Color.Green
        Me.Label253.Location = New System.Drawing.Point(210, 238)
        Me.Label253.Name = "Label253"
        Me.Label253.Size = New System.Drawing.Size(11, 12)
        Me.Label253.TabIndex = 1571
        Me.Label253.Text = "%"
        '
        'Label254
        '
        Me.Label254.AutoSize = True
        Me.Label254.BackColor = System.Drawing.Color.White
        Me.Label254.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label254.ForeColor = System.Drawing.Color.Blue
        Me.Label254.Location = New System.Drawing.Point(210, 220)
        Me.Label254.Name = "Label254"
        Me.Label254.Size = New System.Drawing.Size(11, 12)
        Me.Label254.TabIndex = 1570
        Me.Label254.Text = "%"
        '
        'lblLineRi50
        '
        Me.lblLineRi50.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLineRi50.Location = New System.Drawing.Point(150, -2)
        Me.lblLineRi50.Name = "lblLineRi50"
        Me.lblLineRi50.Size = New System.Drawing.Size(1, 120)
        Me.lblLineRi50.TabIndex = 2039
        '
        'lblRikantenName5
        '
        Me.lblRikantenName5.BackColor = System.Drawing.Color.White
        Me.lblRikantenName5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRikantenName5.Location = New System.Drawing.Point(667, 511)
        Me.lblRikantenName5.Name = "lblRikantenName5"
        Me.lblRikantenName5.Size = New System.Drawing.Size(86, 25)
        Me.lblRikantenName5.TabIndex = 2202
        Me.lblRikantenName5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRikantenName4
        '
        Me.lblRikantenName4.BackColor = System.Drawing.Color.White
        Me.lblRikantenName4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRikantenName4.Location = New System.Drawing.Point(667, 488)
        Me.lblRikantenName4.Name = "lblRikantenName4"
        Me.lblRikantenName4.Size = New System.Drawing.Size(86, 25)
        Me.lblRikantenName4.TabIndex = 2201
        Me.lblRikantenName4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRikantenName3
        '
        Me.lblRikantenName3.BackColor = System.Drawing.Color.White
        Me.lblRikantenName3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRikantenName3.Location = New System.Drawing.Point(667, 464)
        Me.lblRikantenName3.Name = "lblRikantenName3"
        Me.lblRikantenName3.Size = New System.Drawing.Size(86, 25)
        Me.lblRikantenName3.TabIndex = 2200
        Me.lblRikantenName3.Text = "知識・理解"
        Me.lblRikantenName3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRikantenName2
        '
        Me.lblRikantenName2.BackColor = System.Drawing.Color.White
        Me.lblRikantenName2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRikantenName2.Location = New System.Drawing.Point(667, 440)
        Me.lblRikantenName2.Name = "lblRikantenName2"
        Me.lblRikantenName2.Size = New System.Drawing.Size(86, 25)
        Me.lblRikantenName2.TabIndex = 2199
        Me.lblRikantenName2.Text = "技能"
        Me.lblRikantenName2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRigakunen_B
        '
        Me.lblRigakunen_B.BackColor = System.Drawing.Color.White
        Me.lblRigakunen_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRigakunen_B.Location = New System.Drawing.Point(329, 456)
        Me.lblRigakunen_B.Name = "lblRigakunen_B"
        Me.lblRigakunen_B.Size = New System.Drawing.Size(41, 41)
        Me.lblRigakunen_B.TabIndex = 2197
        Me.lblRigakunen_B.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRigakunen_A
        '
        Me.lblRigakunen_A.BackColor = System.Drawing.Color.White
        Me.lblRigakunen_A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRigakunen_A.Location = New System.Drawing.Point(329, 416)
        Me.lblRigakunen_A.Name = "lblRigakunen_A"
        Me.lblRigakunen_A.Size = New System.Drawing.Size(41, 41)
        Me.lblRigakunen_A.TabIndex = 2196
        Me.lblRigakunen_A.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRigakyu_B
        '
        Me.lblRigakyu_B.BackColor = System.Drawing.Color.White
        Me.lblRigakyu_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRigakyu_B.Location = New System.Drawing.Point(290, 456)
        Me.lblRigakyu_B.Name = "lblRigakyu_B"
        Me.lblRigakyu_B.Size = New System.Drawing.Size(40, 41)
        Me.lblRigakyu_B.TabIndex = 2195
        Me.lblRigakyu_B.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRigakyu_A
        '
        Me.lblRigakyu_A.BackColor = System.Drawing.Color.White
        Me.lblRigakyu_A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRigakyu_A.Location = New System.Drawing.Point(290, 416)
        Me.lblRigakyu_A.Name = "lblRigakyu_A"
        Me.lblRigakyu_A.Size = New System.Drawing.Size(40, 41)
        Me.lblRigakyu_A.TabIndex = 2193
        Me.lblRigakyu_A.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRiB
        '
        Me.lblRiB.BackColor = System.Drawing.Color.White
        Me.lblRiB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRiB.Location = New System.Drawing.Point(191, 456)
        Me.lblRiB.Name = "lblRiB"
        Me.lblRiB.Size = New System.Drawing.Size(63, 41)
        Me.lblRiB.TabIndex = 2192
        Me.lblRiB.Text = "B問題"
        Me.lblRiB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRiA
        '
        Me.lblRiA.BackColor = System.Drawing.Color.White
        Me.lblRiA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRiA.Location = New System.Drawing.Point(191, 416)
        Me.lblRiA.Name = "lblRiA"
        Me.lblRiA.Size = New System.Drawing.Size(63, 41)
        Me.lblRiA.TabIndex = 2191
        Me.lblRiA.Text = "A問題"
        Me.lblRiA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSanGaknenkanten2
        '
        Me.lblSanGaknenkanten2.BackColor = System.Drawing.Color.White
        Me.lblSanGaknenkanten2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSanGaknenkanten2.Location = New System.Drawing.Point(830, 321)
        Me.lblSanGaknenkanten2.Name = "lblSanGaknenkanten2"
        Me.lblSanGaknenkanten2.Size = New System.Drawing.Size(41, 25)
        Me.lblSanGaknenkanten2.TabIndex = 2190
        Me.lblSanGaknenkanten2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSanGaknenkanten1
        '
        Me.lblSanGaknenkanten1.BackColor = System.Drawing.Color.White
        Me.lblSanGaknenkanten1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSanGaknenkanten1.Location = New System.Drawing.Point(830, 297)
        Me.lblSanGaknenkanten1.Name = "lblSanGaknenkanten1"
        Me.lblSanGaknenkanten1.Size = New System.Drawing.Size(41, 25)
        Me.lblSanGaknenkanten1.TabIndex = 2189
        Me.lblSanGaknenkanten1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSanGaknenkanten5
        '
        Me.lblSanGaknenkanten5.BackColor = System.Drawing.Color.White
        Me.lblSanGaknenkanten5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSanGaknenkanten5.Location = New System.Drawing.Point(830, 392)
        Me.lblSanGaknenkanten5.Name = "lblSanGaknenkanten5"
        Me.lblSanGaknenkanten5.Size = New System.Drawing.Size(41, 25)
        Me.lblSanGaknenkanten5.TabIndex = 2188
        Me.lblSanGaknenkanten5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSanGaknenkanten4
        '
        Me.lblSanGaknenkanten4.BackColor = System.Drawing.Color.White
        Me.lblSanGaknenkanten4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSanGaknenkanten4.Location = New System.Drawing.Point(830, 369)
        Me.lblSanGaknenkanten4.Name = "lblSanGaknenkanten4"
        Me.lblSanGaknenkanten4.Size = New System.Drawing.Size(41, 25)
        Me.lblSanGaknenkanten4.TabIndex = 2187
        Me.lblSanGaknenkanten4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSanGaknenkanten3
        '
        Me.lblSanGaknenkanten3.BackColor = System.Drawing.Color.White
        Me.lblSanGaknenkanten3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSanGaknenkanten3.Location = New System.Drawing.Point(830, 345)
        Me.lblSanGaknenkanten3.Name = "lblSanGaknenkanten3"
        Me.lblSanGaknenkanten3.Size = New System.Drawing.Size(41, 25)
        Me.lblSanGaknenkanten3.TabIndex = 2186
        Me.lblSanGaknenkanten3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSankojin_B
        '
        Me.lblSankojin_B.BackColor = System.Drawing.Color.White
        Me.lblSankojin_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSankojin_B.Location = New System.Drawing.Point(251, 336)
        Me.lblSankojin_B.Name = "lblSankojin_B"
        Me.lblSankojin_B.Size = New System.Drawing.Size(40, 41)
        Me.lblSankojin_B.TabIndex = 2164
        Me.lblSankojin_B.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSankojin_A
        '
        Me.lblSankojin_A.BackColor = System.Drawing.Color.White
        Me.lblSankojin_A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSankojin_A.Location = New System.Drawing.Point(251, 297)
        Me.lblSankojin_A.Name = "lblSankojin_A"
        Me.lblSankojin_A.Size = New System.Drawing.Size(40, 41)
        Me.lblSankojin_A.TabIndex = 2185
        Me.lblSankojin_A.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSanGakyukanten1
        '
        Me.lblSanGakyukanten1.BackColor = System.Drawing.Color.White
        Me.lblSanGakyukanten1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSanGakyukanten1.Location = New System.Drawing.Point(791, 297)
        Me.lblSanGakyukanten1.Name = "lblSanGakyukanten1"
        Me.lblSanGakyukanten1.Size = New System.Drawing.Size(41, 25)
        Me.lblSanGakyukanten1.TabIndex = 2184
        Me.lblSanGakyukanten1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSankanten1
        '
        Me.lblSankanten1.BackColor = System.Drawing.Color.White
        Me.lblSankanten1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSankanten1.Location = New System.Drawing.Point(752, 297)
        Me.lblSankanten1.Name = "lblSankanten1"
        Me.lblSankanten1.Size = New System.Drawing.Size(40, 25)
        Me.lblSankanten1.TabIndex = 2183
        Me.lblSankanten1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSankantenName1
        '
        Me.lblSankantenName1.BackColor = System.Drawing.Color.White
        Me.lblSankantenName1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSankantenName1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSankantenName1.Location = New System.Drawing.Point(667, 297)
        Me.lblSankantenName1.Name = "lblSankantenName1"
        Me.lblSankantenName1.Size = New System.Drawing.Size(86, 25)
        Me.lblSankantenName1.TabIndex = 2182
        Me.lblSankantenName1.Text = "数学的な考え方"
        Me.lblSankantenName1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSanGakyukanten5
        '
        Me.lblSanGakyukanten5.BackColor = System.Drawing.Color.White
        Me.lblSanGakyukanten5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSanGakyukanten5.Location = New System.Drawing.Point(791, 392)
        Me.lblSanGakyukanten5.Name = "lblSanGakyukanten5"
        Me.lblSanGakyukanten5.Size = New System.Drawing.Size(41, 25)
        Me.lblSanGakyukanten5.TabIndex = 2181
        Me.lblSanGakyukanten5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSanGakyukanten4
        '
        Me.lblSanGakyukanten4.BackColor = System.Drawing.Color.White
        Me.lblSanGakyukanten4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSanGakyukanten4.Location = New System.Drawing.Point(791, 369)
        Me.lblSanGakyukanten4.Name = "lblSanGakyukanten4"
        Me.lblSanGakyukanten4.Size = New System.Drawing.Size(41, 25)
        Me.lblSanGakyukanten4.TabIndex = 2180
        Me.lblSanGakyukanten4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSankanten5
        '
        Me.lblSankanten5.BackColor = System.Drawing.Color.White
        Me.lblSankanten5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSankanten5.Location = New System.Drawing.Point(752, 392)
        Me.lblSankanten5.Name = "lblSankanten5"
        Me.lblSankanten5.Size = New System.Drawing.Size(40, 25)
        Me.lblSankanten5.TabIndex = 2179
        Me.lblSankanten5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSankanten4
        '
        Me.lblSankanten4.BackColor = System.Drawing.Color.White
        Me.lblSankanten4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSankanten4.Location = New System.Drawing.Point(752, 369)
        Me.lblSankanten4.Name = "lblSankanten4"
        Me.lblSankanten4.Size = New System.Drawing.Size(40, 25)
        Me.lblSankanten4.TabIndex = 2178
        Me.lblSankanten4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSanGakyukanten3
        '
        Me.lblSanGakyukanten3.BackColor = System.Drawing.Color.White
        Me.lblSanGakyukanten3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSanGakyukanten3.Location = New System.Drawing.Point(791, 345)
        Me.lblSanGakyukanten3.Name = "lblSanGakyukanten3"
        Me.lblSanGakyukanten3.Size = New System.Drawing.Size(41, 25)
        Me.lblSanGakyukanten3.TabIndex = 2177
        Me.lblSanGakyukanten3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSankanten3
        '
        Me.lblSankanten3.BackColor = System.Drawing.Color.White
        Me.lblSankanten3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSankanten3.Location = New System.Drawing.Point(752, 345)
        Me.lblSankanten3.Name = "lblSankanten3"
        Me.lblSankanten3.Size = New System.Drawing.Size(40, 25)
        Me.lblSankanten3.TabIndex = 2176
        Me.lblSankanten3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSanGakyukanten2
        '
        Me.lblSanGakyukanten2.BackColor = System.Drawing.Color.White
        Me.lblSanGakyukanten2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSanGakyukanten2.Location = New System.Drawing.Point(791, 321)
        Me.lblSanGakyukanten2.Name = "lblSanGakyukanten2"
        Me.lblSanGakyukanten2.Size = New System.Drawing.Size(41, 25)
        Me.lblSanGakyukanten2.TabIndex = 2175
        Me.lblSanGakyukanten2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSankanten2
        '
        Me.lblSankanten2.BackColor = System.Drawing.Color.White
        Me.lblSankanten2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSankanten2.Location = New System.Drawing.Point(752, 321)
        Me.lblSankanten2.Name = "lblSankanten2"
        Me.lblSankanten2.Size = New System.Drawing.Size(40, 25)
        Me.lblSankanten2.TabIndex = 2174
        Me.lblSankanten2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.White
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.lblSan_Goukei)
        Me.Panel5.Controls.Add(Me.lblSan_A)
        Me.Panel5.Controls.Add(Me.lblSan_B)
        Me.Panel5.Controls.Add(Me.Label156)
        Me.Panel5.Controls.Add(Me.Label157)
        Me.Panel5.Controls.Add(Me.Label158)
        Me.Panel5.Controls.Add(Me.Label159)
        Me.Panel5.Controls.Add(Me.Label160)
        Me.Panel5.Controls.Add(Me.Label161)
        Me.Panel5.Controls.Add(Me.Label162)
        Me.Panel5.Controls.Add(Me.Label167)
        Me.Panel5.Controls.Add(Me.Label168)
        Me.Panel5.Controls.Add(Me.Label171)
        Me.Panel5.Controls.Add(Me.Label173)
        Me.Panel5.Controls.Add(Me.Label174)
        Me.Panel5.Controls.Add(Me.Label175)
        Me.Panel5.Controls.Add(Me.Label176)
        Me.Panel5.Controls.Add(Me.Label177)
        Me.Panel5.Controls.Add(Me.lblLineSan50)
        Me.Panel5.Location = New System.Drawing.Point(369, 297)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(299, 120)
        Me.Panel5.TabIndex = 2173
        '
        'lblSan_Goukei
        '
        Me.lblSan_Goukei.BackColor = System.Drawing.Color.Blue
        Me.lblSan_Goukei.Location = New System.Drawing.Point(0, 86)
        Me.lblSan_Goukei.Name = "lblSan_Goukei"
        Me.lblSan_Goukei.Size = New System.Drawing.Size(118, 25)
        Me.lblSan_Goukei.TabIndex = 2039
        '
        'lblSan_A
        '
        Me.lblSan_A.BackColor = System.Drawing.Color.Blue
        Me.lblSan_A.Location = New System.Drawing.Point(0, 6)
        Me.lblSan_A.Name = "lblSan_A"
        Me.lblSan_A.Size = New System.Drawing.Size(123, 25)
        Me.lblSan_A.TabIndex = 2035
        '
        'lblSan_B
        '
        Me.lblSan_B.BackColor = System.Drawing.Color.Blue
        Me.lblSan_B.Location = New System.Drawing.Point(0, 46)
        Me.lblSan_B.Name = "lblSan_B"
        Me.lblSan_B.Size = New System.Drawing.Size(108, 25)
        Me.lblSan_B.TabIndex = 2034
        '
        'Label156
        '
        Me.Label156.BackColor = System.Drawing.Color.White
        Me.Label156.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label156.ForeColor = System.Drawing.Color.Green
        Me.Label156.Location = New System.Drawing.Point(6, 238)
        Me.Label156.Name = "Label156"
        Me.Label156.Size = New System.Drawing.Size(23, 12)
        Me.Label156.TabIndex = 1586
        Me.Label156.Text = "100"
        Me.Label156.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label157
        '
        Me.Label157.BackColor = System.Drawing.Color.White
        Me.Label157.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label157.ForeColor = System.Drawing.Color.Fuchsia
        Me.Label157.Location = New System.Drawing.Point(6, 202)
        Me.Label157.Name = "Label157"
        Me.Label157.Size = New System.Drawing.Size(23, 12)
        Me.Label157.TabIndex = 1584
        Me.Label157.Text = "100"
        Me.Label157.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label158
        '
        Me.Label158.BackColor = System.Drawing.Color.White
        Me.Label158.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label158.ForeColor = System.Drawing.Color.Blue
        Me.Label158.Location = New System.Drawing.Point(6, 220)
        Me.Label158.Name = "Label158"
        Me.Label158.Size = New System.Drawing.Size(23, 12)
        Me.Label158.TabIndex = 1585
        Me.Label158.Text = "100"
        Me.Label158.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label159
        '
        Me.Label159.BackColor = System.Drawing.Color.White
        Me.Label159.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label159.ForeColor = System.Drawing.Color.Green
        Me.Label159.Location = New System.Drawing.Point(186, 237)
        Me.Label159.Name = "Label159"
        Me.Label159.Size = New System.Drawing.Size(23, 12)
        Me.Label159.TabIndex = 1583
        Me.Label159.Text = "100"
        Me.Label159.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label160
        '
        Me.Label160.BackColor = System.Drawing.Color.White
        Me.Label160.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label160.ForeColor = System.Drawing.Color.Fuchsia
        Me.Label160.Location = New System.Drawing.Point(186, 201)
        Me.Label160.Name = "Label160"
        Me.Label160.Size = New System.Drawing.Size(23, 12)
        Me.Label160.TabIndex = 1581
        Me.Label160.Text = "100"
        Me.Label160.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label161
        '
        Me.Label161.BackColor = System.Drawing.Color.White
        Me.Label161.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label161.ForeColor = System.Drawing.Color.Blue
        Me.Label161.Location = New System.Drawing.Point(186, 219)
        Me.Label161.Name = "Label161"
        Me.Label161.Size = New System.Drawing.Size(23, 12)
        Me.Label161.TabIndex = 1582
        Me.Label161.Text = "100"
        Me.Label161.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label162
        '
        Me.Label162.BackColor = System.Drawing.Color.White
        Me.Label162.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label162.ForeColor = System.Drawing.Color.Green
        Me.Label162.Location = New System.Drawing.Point(189, 149)
        Me.Label162.Name = "Label162"
        Me.Label162.Size = New System.Drawing.Size(23, 12)
        Me.Label162.TabIndex = 1580
        Me.Label162.Text = "100"
        Me.Label162.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label167
        '
        Me.Label167.AutoSize = True
        Me.Label167.BackColor = System.Drawing.Color.White
        Me.Label167.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label167.ForeColor = System.Drawing.Color.Green
        Me.Label167.Location = New System.Drawing.Point(210, 150)
        Me.Label167.Name = "Label167"
        Me.Label167.Size = New System.Drawing.Size(11, 12)
        Me.Label167.TabIndex = 1568
        Me.Label167.Text = "%"
        '
        'Label168
        '
        Me.Label168.AutoSize = True
        Me.Label168.BackColor = System.Drawing.Color.White
        Me.Label168.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label168.ForeColor = System.Drawing.Color.Blue
        Me.Label168.Location = New System.Drawing.Point(210, 132)
        Me.Label168.Name = "Label168"
        Me.Label168.Size = New System.Drawing.Size(11, 12)
        Me.Label168.TabIndex = 1567
        Me.Label168.Text = "%"
        '
        'Label171
        '
        Me.Label171.AutoSize = True
        Me.Label171.BackColor = System.Drawing.Color.White
        Me.Label171.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label171.ForeColor = System.Drawing.Color.Green
        Me.Label171.Location = New System.Drawing.Point(31, 239)
        Me.Label171.Name = "Label171"
        Me.Label171.Size = New System.Drawing.Size(11, 12)
        Me.Label171.TabIndex = 1574
        Me.Label171.Text = "%"
        '
        'Label173
        '
        Me.Label173.AutoSize = True
        Me.Label173.BackColor = System.Drawing.Color.White
        Me.Label173.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label173.ForeColor = System.Drawing.Color.Blue
        Me.Label173.Location = New System.Drawing.Point(31, 221)
        Me.Label173.Name = "Label173"
        Me.Label173.Size = New System.Drawing.Size(11, 12)
        Me.Label173.TabIndex = 1573
        Me.Label173.Text = "%"
        '
        'Label174
        '
        Me.Label174.AutoSize = True
        Me.Label174.BackColor = System.Drawing.Color.White
        Me.Label174.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label174.ForeColor = System.Drawing.Color.Fuchsia
        Me.Label174.Location = New System.Drawing.Point(31, 203)
        Me.Label174.Name = "Label174"
        Me.Label174.Size = New System.Drawing.Size(11, 12)
        Me.Label174.TabIndex = 1572
        Me.Label174.Text = "%"
        '
        'Label175
        '
        Me.Label175.AutoSize = True
        Me.Label175.BackColor = System.Drawing.Color.White
        Me.Label175.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label175.ForeColor = System.Drawing.Color.Fuchsia
        Me.Label175.Location = New System.Drawing.Point(210, 202)
        Me.Label175.Name = "Label175"
        Me.Label175.Size = New System.Drawing.Size(11, 12)
        Me.Label175.TabIndex = 1569
        Me.Label175.Text = "%"
        '
        'Label176
        '
        Me.Label176.AutoSize = True
        Me.Label176.BackColor = System.Drawing.Color.White
        Me.Label176.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label176.ForeColor = System.Drawing.Color.Green
        Me.Label176.Location = New System.Drawing.Point(210, 238)
        Me.Label176.Name = "Label176"
        Me.Label176.Size = New System.Drawing.Size(11, 12)
        Me.Label176.TabIndex = 1571
        Me.Label176.Text = "%"
        '
        'Label177
        '
        Me.Label177.AutoSize = True
        Me.Label177.BackColor = System.Drawing.Color.White
        Me.Label177.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label177.ForeColor = System.Drawing.Color.Blue
        Me.Label177.Location = New System.Drawing.Point(210, 220)
        Me.Label177.Name = "Label177"
        Me.Label177.Size = New System.Drawing.Size(11, 12)
        Me.Label177.TabIndex = 1570
        Me.Label177.Text = "%"
        '
        'lblLineSan50
        '
        Me.lblLineSan50.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLineSan50.Location = New System.Drawing.Point(150, -2)
        Me.lblLineSan50.Name = "lblLineSan50"
        Me.lblLineSan50.Size = New System.Drawing.Size(1, 120)
        Me.lblLineSan50.TabIndex = 2039
        '
        'lblSankantenName5
        '
        Me.lblSankantenName5.BackColor = System.Drawing.Color.White
        Me.lblSankantenName5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSankantenName5.Location = New System.Drawing.Point(667, 392)
        Me.lblSankantenName5.Name = "lblSankantenName5"
        Me.lblSankantenName5.Size = New System.Drawing.Size(86, 25)
        Me.lblSankantenName5.TabIndex = 2172
        Me.lblSankantenName5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSankantenName4
        '
        Me.lblSankantenName4.BackColor = System.Drawing.Color.White
        Me.lblSankantenName4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSankantenName4.Location = New System.Drawing.Point(667, 369)
        Me.lblSankantenName4.Name = "lblSankantenName4"
        Me.lblSankantenName4.Size = New System.Drawing.Size(86, 25)
        Me.lblSankantenName4.TabIndex = 2171
        Me.lblSankantenName4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSankantenName3
        '
        Me.lblSankantenName3.BackColor = System.Drawing.Color.White
        Me.lblSankantenName3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSankantenName3.Location = New System.Drawing.Point(667, 345)
        Me.lblSankantenName3.Name = "lblSankantenName3"
        Me.lblSankantenName3.Size = New System.Drawing.Size(86, 25)
        Me.lblSankantenName3.TabIndex = 2170
        Me.lblSankantenName3.Text = "知識・理解"
        Me.lblSankantenName3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSankantenName2
        '
        Me.lblSankantenName2.BackColor = System.Drawing.Color.White
        Me.lblSankantenName2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSankantenName2.Location = New System.Drawing.Point(667, 321)
        Me.lblSankantenName2.Name = "lblSankantenName2"
        Me.lblSankantenName2.Size = New System.Drawing.Size(86, 25)
        Me.lblSankantenName2.TabIndex = 2169
        Me.lblSankantenName2.Text = "技能"
        Me.lblSankantenName2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSangakunen_B
        '
        Me.lblSangakunen_B.BackColor = System.Drawing.Color.White
        Me.lblSangakunen_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSangakunen_B.Location = New System.Drawing.Point(329, 336)
        Me.lblSangakunen_B.Name = "lblSangakunen_B"
        Me.lblSangakunen_B.Size = New System.Drawing.Size(41, 41)
        Me.lblSangakunen_B.TabIndex = 2167
        Me.lblSangakunen_B.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSangakunen_A
        '
        Me.lblSangakunen_A.BackColor = System.Drawing.Color.White
        Me.lblSangakunen_A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSangakunen_A.Location = New System.Drawing.Point(329, 297)
        Me.lblSangakunen_A.Name = "lblSangakunen_A"
        Me.lblSangakunen_A.Size = New System.Drawing.Size(41, 41)
        Me.lblSangakunen_A.TabIndex = 2166
        Me.lblSangakunen_A.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSangakyu_B
        '
        Me.lblSangakyu_B.BackColor = System.Drawing.Color.White
        Me.lblSangakyu_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSangakyu_B.Location = New System.Drawing.Point(290, 336)
        Me.lblSangakyu_B.Name = "lblSangakyu_B"
        Me.lblSangakyu_B.Size = New System.Drawing.Size(40, 41)
        Me.lblSangakyu_B.TabIndex = 2165
        Me.lblSangakyu_B.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSangakyu_A
        '
        Me.lblSangakyu_A.BackColor = System.Drawing.Color.White
        Me.lblSangakyu_A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSangakyu_A.Location = New System.Drawing.Point(290, 297)
        Me.lblSangakyu_A.Name = "lblSangakyu_A"
        Me.lblSangakyu_A.Size = New System.Drawing.Size(40, 41)
        Me.lblSangakyu_A.TabIndex = 2163
        Me.lblSangakyu_A.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSanB
        '
        Me.lblSanB.BackColor = System.Drawing.Color.White
        Me.lblSanB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSanB.Location = New System.Drawing.Point(191, 336)
        Me.lblSanB.Name = "lblSanB"
        Me.lblSanB.Size = New System.Drawing.Size(63, 41)
        Me.lblSanB.TabIndex = 2162
        Me.lblSanB.Text = "B問題"
        Me.lblSanB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSanA
        '
        Me.lblSanA.BackColor = System.Drawing.Color.White
        Me.lblSanA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSanA.Location = New System.Drawing.Point(191, 297)
        Me.lblSanA.Name = "lblSanA"
        Me.lblSanA.Size = New System.Drawing.Size(63, 41)
        Me.lblSanA.TabIndex = 2161
        Me.lblSanA.Text = "A問題"
        Me.lblSanA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyaGaknenkanten2
        '
        Me.lblSyaGaknenkanten2.BackColor = System.Drawing.Color.White
        Me.lblSyaGaknenkanten2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSyaGaknenkanten2.Location = New System.Drawing.Point(830, 202)
        Me.lblSyaGaknenkanten2.Name = "lblSyaGaknenkanten2"
        Me.lblSyaGaknenkanten2.Size = New System.Drawing.Size(41, 25)
        Me.lblSyaGaknenkanten2.TabIndex = 2160
        Me.lblSyaGaknenkanten2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyaGaknenkanten1
        '
        Me.lblSyaGaknenkanten1.BackColor = System.Drawing.Color.White
        Me.lblSyaGaknenkanten1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSyaGaknenkanten1.Location = New System.Drawing.Point(830, 178)
        Me.lblSyaGaknenkanten1.Name = "lblSyaGaknenkanten1"
        Me.lblSyaGaknenkanten1.Size = New System.Drawing.Size(41, 25)
        Me.lblSyaGaknenkanten1.TabIndex = 2159
        Me.lblSyaGaknenkanten1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyaGaknenkanten5
        '
        Me.lblSyaGaknenkanten5.BackColor = System.Drawing.Color.White
        Me.lblSyaGaknenkanten5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSyaGaknenkanten5.Location = New System.Drawing.Point(830, 273)
        Me.lblSyaGaknenkanten5.Name = "lblSyaGaknenkanten5"
        Me.lblSyaGaknenkanten5.Size = New System.Drawing.Size(41, 25)
        Me.lblSyaGaknenkanten5.TabIndex = 2158
        Me.lblSyaGaknenkanten5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyaGaknenkanten4
        '
        Me.lblSyaGaknenkanten4.BackColor = System.Drawing.Color.White
        Me.lblSyaGaknenkanten4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSyaGaknenkanten4.Location = New System.Drawing.Point(830, 250)
        Me.lblSyaGaknenkanten4.Name = "lblSyaGaknenkanten4"
        Me.lblSyaGaknenkanten4.Size = New System.Drawing.Size(41, 25)
        Me.lblSyaGaknenkanten4.TabIndex = 2157
        Me.lblSyaGaknenkanten4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyaGaknenkanten3
        '
        Me.lblSyaGaknenkanten3.BackColor = System.Drawing.Color.White
        Me.lblSyaGaknenkanten3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSyaGaknenkanten3.Location = New System.Drawing.Point(830, 226)
        Me.lblSyaGaknenkanten3.Name = "lblSyaGaknenkanten3"
        Me.lblSyaGaknenkanten3.Size = New System.Drawing.Size(41, 25)
        Me.lblSyaGaknenkanten3.TabIndex = 2156
        Me.lblSyaGaknenkanten3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyakojin_B
        '
        Me.lblSyakojin_B.BackColor = System.Drawing.Color.White
        Me.lblSyakojin_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSyakojin_B.Location = New System.Drawing.Point(251, 217)
        Me.lblSyakojin_B.Name = "lblSyakojin_B"
        Me.lblSyakojin_B.Size = New System.Drawing.Size(40, 42)
        Me.lblSyakojin_B.TabIndex = 2086
        Me.lblSyakojin_B.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyakojin_A
        '
        Me.lblSyakojin_A.BackColor = System.Drawing.Color.White
        Me.lblSyakojin_A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSyakojin_A.Location = New System.Drawing.Point(251, 178)
        Me.lblSyakojin_A.Name = "lblSyakojin_A"
        Me.lblSyakojin_A.Size = New System.Drawing.Size(40, 41)
        Me.lblSyakojin_A.TabIndex = 2155
        Me.lblSyakojin_A.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokukojin_B
        '
        Me.lblKokukojin_B.BackColor = System.Drawing.Color.White
        Me.lblKokukojin_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokukojin_B.Location = New System.Drawing.Point(251, 99)
        Me.lblKokukojin_B.Name = "lblKokukojin_B"
        Me.lblKokukojin_B.Size = New System.Drawing.Size(40, 40)
        Me.lblKokukojin_B.TabIndex = 2154
        Me.lblKokukojin_B.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label283
        '
        Me.Label283.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label283.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label283.Location = New System.Drawing.Point(251, 0)
        Me.Label283.Name = "Label283"
        Me.Label283.Size = New System.Drawing.Size(40, 60)
        Me.Label283.TabIndex = 2153
        Me.Label283.Text = "個人"
        Me.Label283.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokukanten5
        '
        Me.lblKokukanten5.BackColor = System.Drawing.Color.White
        Me.lblKokukanten5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokukanten5.Location = New System.Drawing.Point(752, 154)
        Me.lblKokukanten5.Name = "lblKokukanten5"
        Me.lblKokukanten5.Size = New System.Drawing.Size(40, 25)
        Me.lblKokukanten5.TabIndex = 2084
        Me.lblKokukanten5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label278
        '
        Me.Label278.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label278.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label278.Location = New System.Drawing.Point(752, 0)
        Me.Label278.Name = "Label278"
        Me.Label278.Size = New System.Drawing.Size(40, 60)
        Me.Label278.TabIndex = 2053
        Me.Label278.Text = "個人"
        Me.Label278.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokukanten4
        '
        Me.lblKokukanten4.BackColor = System.Drawing.Color.White
        Me.lblKokukanten4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokukanten4.Location = New System.Drawing.Point(752, 131)
        Me.lblKokukanten4.Name = "lblKokukanten4"
        Me.lblKokukanten4.Size = New System.Drawing.Size(40, 25)
        Me.lblKokukanten4.TabIndex = 2083
        Me.lblKokukanten4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokukanten1
        '
        Me.lblKokukanten1.BackColor = System.Drawing.Color.White
        Me.lblKokukanten1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokukanten1.Location = New System.Drawing.Point(752, 59)
        Me.lblKokukanten1.Name = "lblKokukanten1"
        Me.lblKokukanten1.Size = New System.Drawing.Size(40, 25)
        Me.lblKokukanten1.TabIndex = 2152
        Me.lblKokukanten1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokukanten3
        '
        Me.lblKokukanten3.BackColor = System.Drawing.Color.White
        Me.lblKokukanten3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokukanten3.Location = New System.Drawing.Point(752, 107)
        Me.lblKokukanten3.Name = "lblKokukanten3"
        Me.lblKokukanten3.Size = New System.Drawing.Size(40, 25)
        Me.lblKokukanten3.TabIndex = 2082
        Me.lblKokukanten3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokukojin_A
        '
        Me.lblKokukojin_A.BackColor = System.Drawing.Color.White
        Me.lblKokukojin_A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokukojin_A.Location = New System.Drawing.Point(251, 59)
        Me.lblKokukojin_A.Name = "lblKokukojin_A"
        Me.lblKokukojin_A.Size = New System.Drawing.Size(40, 41)
        Me.lblKokukojin_A.TabIndex = 2063
        Me.lblKokukojin_A.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokukanten2
        '
        Me.lblKokukanten2.BackColor = System.Drawing.Color.White
        Me.lblKokukanten2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokukanten2.Location = New System.Drawing.Point(752, 83)
        Me.lblKokukanten2.Name = "lblKokukanten2"
        Me.lblKokukanten2.Size = New System.Drawing.Size(40, 25)
        Me.lblKokukanten2.TabIndex = 2081
        Me.lblKokukanten2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyaGakyukanten1
        '
        Me.lblSyaGakyukanten1.BackColor = System.Drawing.Color.White
        Me.lblSyaGakyukanten1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSyaGakyukanten1.Location = New System.Drawing.Point(791, 178)
        Me.lblSyaGakyukanten1.Name = "lblSyaGakyukanten1"
        Me.lblSyaGakyukanten1.Size = New System.Drawing.Size(41, 25)
        Me.lblSyaGakyukanten1.TabIndex = 2105
        Me.lblSyaGakyukanten1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyakanten1
        '
        Me.lblSyakanten1.BackColor = System.Drawing.Color.White
        Me.lblSyakanten1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSyakanten1.Location = New System.Drawing.Point(752, 178)
        Me.lblSyakanten1.Name = "lblSyakanten1"
        Me.lblSyakanten1.Size = New System.Drawing.Size(40, 25)
        Me.lblSyakanten1.TabIndex = 2104
        Me.lblSyakanten1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyakantenName1
        '
        Me.lblSyakantenName1.BackColor = System.Drawing.Color.White
        Me.lblSyakantenName1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSyakantenName1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSyakantenName1.Location = New System.Drawing.Point(667, 178)
        Me.lblSyakantenName1.Name = "lblSyakantenName1"
        Me.lblSyakantenName1.Size = New System.Drawing.Size(86, 25)
        Me.lblSyakantenName1.TabIndex = 2103
        Me.lblSyakantenName1.Text = "思考・判断・表現"
        Me.lblSyakantenName1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyaGakyukanten5
        '
        Me.lblSyaGakyukanten5.BackColor = System.Drawing.Color.White
        Me.lblSyaGakyukanten5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSyaGakyukanten5.Location = New System.Drawing.Point(791, 273)
        Me.lblSyaGakyukanten5.Name = "lblSyaGakyukanten5"
        Me.lblSyaGakyukanten5.Size = New System.Drawing.Size(41, 25)
        Me.lblSyaGakyukanten5.TabIndex = 2102
        Me.lblSyaGakyukanten5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyaGakyukanten4
        '
        Me.lblSyaGakyukanten4.BackColor = System.Drawing.Color.White
        Me.lblSyaGakyukanten4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSyaGakyukanten4.Location = New System.Drawing.Point(791, 250)
        Me.lblSyaGakyukanten4.Name = "lblSyaGakyukanten4"
        Me.lblSyaGakyukanten4.Size = New System.Drawing.Size(41, 25)
        Me.lblSyaGakyukanten4.TabIndex = 2101
        Me.lblSyaGakyukanten4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyakanten5
        '
        Me.lblSyakanten5.BackColor = System.Drawing.Color.White
        Me.lblSyakanten5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSyakanten5.Location = New System.Drawing.Point(752, 273)
        Me.lblSyakanten5.Name = "lblSyakanten5"
        Me.lblSyakanten5.Size = New System.Drawing.Size(40, 25)
        Me.lblSyakanten5.TabIndex = 2100
        Me.lblSyakanten5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyakanten4
        '
        Me.lblSyakanten4.BackColor = System.Drawing.Color.White
        Me.lblSyakanten4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSyakanten4.Location = New System.Drawing.Point(752, 250)
        Me.lblSyakanten4.Name = "lblSyakanten4"
        Me.lblSyakanten4.Size = New System.Drawing.Size(40, 25)
        Me.lblSyakanten4.TabIndex = 2099
        Me.lblSyakanten4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyaGakyukanten3
        '
        Me.lblSyaGakyukanten3.BackColor = System.Drawing.Color.White
        Me.lblSyaGakyukanten3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSyaGakyukanten3.Location = New System.Drawing.Point(791, 226)
        Me.lblSyaGakyukanten3.Name = "lblSyaGakyukanten3"
        Me.lblSyaGakyukanten3.Size = New System.Drawing.Size(41, 25)
        Me.lblSyaGakyukanten3.TabIndex = 2098
        Me.lblSyaGakyukanten3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyakanten3
        '
        Me.lblSyakanten3.BackColor = System.Drawing.Color.White
        Me.lblSyakanten3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSyakanten3.Location = New System.Drawing.Point(752, 226)
        Me.lblSyakanten3.Name = "lblSyakanten3"
        Me.lblSyakanten3.Size = New System.Drawing.Size(40, 25)
        Me.lblSyakanten3.TabIndex = 2097
        Me.lblSyakanten3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyaGakyukanten2
        '
        Me.lblSyaGakyukanten2.BackColor = System.Drawing.Color.White
        Me.lblSyaGakyukanten2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSyaGakyukanten2.Location = New System.Drawing.Point(791, 202)
        Me.lblSyaGakyukanten2.Name = "lblSyaGakyukanten2"
        Me.lblSyaGakyukanten2.Size = New System.Drawing.Size(41, 25)
        Me.lblSyaGakyukanten2.TabIndex = 2096
        Me.lblSyaGakyukanten2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyakanten2
        '
        Me.lblSyakanten2.BackColor = System.Drawing.Color.White
        Me.lblSyakanten2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSyakanten2.Location = New System.Drawing.Point(752, 202)
        Me.lblSyakanten2.Name = "lblSyakanten2"
        Me.lblSyakanten2.Size = New System.Drawing.Size(40, 25)
        Me.lblSyakanten2.TabIndex = 2095
        Me.lblSyakanten2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.lblSya_Goukei)
        Me.Panel3.Controls.Add(Me.lblSya_A)
        Me.Panel3.Controls.Add(Me.lblSya_B)
        Me.Panel3.Controls.Add(Me.Label76)
        Me.Panel3.Controls.Add(Me.Label77)
        Me.Panel3.Controls.Add(Me.Label78)
        Me.Panel3.Controls.Add(Me.Label79)
        Me.Panel3.Controls.Add(Me.Label80)
        Me.Panel3.Controls.Add(Me.Label81)
        Me.Panel3.Controls.Add(Me.Label82)
        Me.Panel3.Controls.Add(Me.Label87)
        Me.Panel3.Controls.Add(Me.Label88)
        Me.Panel3.Controls.Add(Me.Label91)
        Me.Panel3.Controls.Add(Me.Label93)
        Me.Panel3.Controls.Add(Me.Label94)
        Me.Panel3.Controls.Add(Me.Label95)
        Me.Panel3.Controls.Add(Me.Label96)
        Me.Panel3.Controls.Add(Me.Label97)
        Me.Panel3.Controls.Add(Me.lblLineSya50)
        Me.Panel3.Location = New System.Drawing.Point(369, 178)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(299, 120)
        Me.Panel3.TabIndex = 2094
        '
        'lblSya_Goukei
        '
        Me.lblSya_Goukei.BackColor = System.Drawing.Color.Blue
        Me.lblSya_Goukei.Location = New System.Drawing.Point(0, 86)
        Me.lblSya_Goukei.Name = "lblSya_Goukei"
        Me.lblSya_Goukei.Size = New System.Drawing.Size(118, 25)
        Me.lblSya_Goukei.TabIndex = 2038
        '
        'lblSya_A
        '
        Me.lblSya_A.BackColor = System.Drawing.Color.Blue
        Me.lblSya_A.Location = New System.Drawing.Point(0, 5)
        Me.lblSya_A.Name = "lblSya_A"
        Me.lblSya_A.Size = New System.Drawing.Size(123, 25)
        Me.lblSya_A.TabIndex = 2035
        '
        'lblSya_B
        '
        Me.lblSya_B.BackColor = System.Drawing.Color.Blue
        Me.lblSya_B.Location = New System.Drawing.Point(0, 46)
        Me.lblSya_B.Name = "lblSya_B"
        Me.lblSya_B.Size = New System.Drawing.Size(108, 25)
        Me.lblSya_B.TabIndex = 2034
        '
        'Label76
        '
        Me.Label76.BackColor = System.Drawing.Color.White
        Me.Label76.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label76.ForeColor = System.Drawing.Color.Green
        Me.Label76.Location = New System.Drawing.Point(6, 238)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(23, 12)
        Me.Label76.TabIndex = 1586
        Me.Label76.Text = "100"
        Me.Label76.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label77
        '
        Me.Label77.BackColor = System.Drawing.Color.White
        Me.Label77.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label77.ForeColor = System.Drawing.Color.Fuchsia
        Me.Label77.Location = New System.Drawing.Point(6, 202)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(23, 12)
        Me.Label77.TabIndex = 1584
        Me.Label77.Text = "100"
        Me.Label77.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label78
        '
        Me.Label78.BackColor = System.Drawing.Color.White
        Me.Label78.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label78.ForeColor = System.Drawing.Color.Blue
        Me.Label78.Location = New System.Drawing.Point(6, 220)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(23, 12)
        Me.Label78.TabIndex = 1585
        Me.Label78.Text = "100"
        Me.Label78.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label79
        '
        Me.Label79.BackColor = System.Drawing.Color.White
        Me.Label79.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label79.ForeColor = System.Drawing.Color.Green
        Me.Label79.Location = New System.Drawing.Point(186, 237)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(23, 12)
        Me.Label79.TabIndex = 1583
        Me.Label79.Text = "100"
        Me.Label79.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label80
        '
        Me.Label80.BackColor = System.Drawing.Color.White
        Me.Label80.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label80.ForeColor = System.Drawing.Color.Fuchsia
        Me.Label80.Location = New System.Drawing.Point(186, 201)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(23, 12)
        Me.Label80.TabIndex = 1581
        Me.Label80.Text = "100"
        Me.Label80.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label81
        '
        Me.Label81.BackColor = System.Drawing.Color.White
        Me.Label81.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label81.ForeColor = System.Drawing.Color.Blue
        Me.Label81.Location = New System.Drawing.Point(186, 219)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(23, 12)
        Me.Label81.TabIndex = 1582
        Me.Label81.Text = "100"
        Me.Label81.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label82
        '
        Me.Label82.BackColor = System.Drawing.Color.White
        Me.Label82.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label82.ForeColor = System.Drawing.Color.Green
        Me.Label82.Location = New System.Drawing.Point(189, 149)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(23, 12)
        Me.Label82.TabIndex = 1580
        Me.Label82.Text = "100"
        Me.Label82.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.BackColor = System.Drawing.Color.White
        Me.Label87.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label87.ForeColor = System.Drawing.Color.Green
        Me.Label87.Location = New System.Drawing.Point(210, 150)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(11, 12)
        Me.Label87.TabIndex = 1568
        Me.Label87.Text = "%"
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.BackColor = System.Drawing.Color.White
        Me.Label88.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label88.ForeColor = System.Drawing.Color.Blue
        Me.Label88.Location = New System.Drawing.Point(210, 132)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(11, 12)
        Me.Label88.TabIndex = 1567
        Me.Label88.Text = "%"
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.BackColor = System.Drawing.Color.White
        Me.Label91.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label91.ForeColor = System.Drawing.Color.Green
        Me.Label91.Location = New System.Drawing.Point(31, 239)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(11, 12)
        Me.Label91.TabIndex = 1574
        Me.Label91.Text = "%"
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.BackColor = System.Drawing.Color.White
        Me.Label93.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label93.ForeColor = System.Drawing.Color.Blue
        Me.Label93.Location = New System.Drawing.Point(31, 221)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(11, 12)
        Me.Label93.TabIndex = 1573
        Me.Label93.Text = "%"
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.BackColor = System.Drawing.Color.White
        Me.Label94.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label94.ForeColor = System.Drawing.Color.Fuchsia
        Me.Label94.Location = New System.Drawing.Point(31, 203)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(11, 12)
        Me.Label94.TabIndex = 1572
        Me.Label94.Text = "%"
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.BackColor = System.Drawing.Color.White
        Me.Label95.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label95.ForeColor = System.Drawing.Color.Fuchsia
        Me.Label95.Location = New System.Drawing.Point(210, 202)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(11, 12)
        Me.Label95.TabIndex = 1569
        Me.Label95.Text = "%"
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.BackColor = System.Drawing.Color.White
        Me.Label96.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label96.ForeColor = System.Drawing.Color.Green
        Me.Label96.Location = New System.Drawing.Point(210, 238)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(11, 12)
        Me.Label96.TabIndex = 1571
        Me.Label96.Text = "%"
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.BackColor = System.Drawing.Color.White
        Me.Label97.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label97.ForeColor = System.Drawing.Color.Blue
        Me.Label97.Location = New System.Drawing.Point(210, 220)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(11, 12)
        Me.Label97.TabIndex = 1570
        Me.Label97.Text = "%"
        '
        'lblLineSya50
        '
        Me.lblLineSya50.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLineSya50.Location = New System.Drawing.Point(150, -2)
        Me.lblLineSya50.Name = "lblLineSya50"
        Me.lblLineSya50.Size = New System.Drawing.Size(1, 120)
        Me.lblLineSya50.TabIndex = 2039
        '
        'lblSyakantenName5
        '
        Me.lblSyakantenName5.BackColor = System.Drawing.Color.White
        Me.lblSyakantenName5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSyakantenName5.Location = New System.Drawing.Point(667, 273)
        Me.lblSyakantenName5.Name = "lblSyakantenName5"
        Me.lblSyakantenName5.Size = New System.Drawing.Size(86, 25)
        Me.lblSyakantenName5.TabIndex = 2093
        Me.lblSyakantenName5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyakantenName4
        '
        Me.lblSyakantenName4.BackColor = System.Drawing.Color.White
        Me.lblSyakantenName4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSyakantenName4.Location = New System.Drawing.Point(667, 250)
        Me.lblSyakantenName4.Name = "lblSyakantenName4"
        Me.lblSyakantenName4.Size = New System.Drawing.Size(86, 25)
        Me.lblSyakantenName4.TabIndex = 2092
        Me.lblSyakantenName4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyakantenName3
        '
        Me.lblSyakantenName3.BackColor = System.Drawing.Color.White
        Me.lblSyakantenName3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSyakantenName3.Location = New System.Drawing.Point(667, 226)
        Me.lblSyakantenName3.Name = "lblSyakantenName3"
        Me.lblSyakantenName3.Size = New System.Drawing.Size(86, 25)
        Me.lblSyakantenName3.TabIndex = 2091
        Me.lblSyakantenName3.Text = "知識・理解"
        Me.lblSyakantenName3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyakantenName2
        '
        Me.lblSyakantenName2.BackColor = System.Drawing.Color.White
        Me.lblSyakantenName2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSyakantenName2.Location = New System.Drawing.Point(667, 202)
        Me.lblSyakantenName2.Name = "lblSyakantenName2"
        Me.lblSyakantenName2.Size = New System.Drawing.Size(86, 25)
        Me.lblSyakantenName2.TabIndex = 2090
        Me.lblSyakantenName2.Text = "技能"
        Me.lblSyakantenName2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyagakunen_B
        '
        Me.lblSyagakunen_B.BackColor = System.Drawing.Color.White
        Me.lblSyagakunen_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSyagakunen_B.Location = New System.Drawing.Point(329, 217)
        Me.lblSyagakunen_B.Name = "lblSyagakunen_B"
        Me.lblSyagakunen_B.Size = New System.Drawing.Size(41, 42)
        Me.lblSyagakunen_B.TabIndex = 2088
        Me.lblSyagakunen_B.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyagakunen_A
        '
        Me.lblSyagakunen_A.BackColor = System.Drawing.Color.White
        Me.lblSyagakunen_A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSyagakunen_A.Location = New System.Drawing.Point(329, 178)
        Me.lblSyagakunen_A.Name = "lblSyagakunen_A"
        Me.lblSyagakunen_A.Size = New System.Drawing.Size(41, 41)
        Me.lblSyagakunen_A.TabIndex = 2087
        Me.lblSyagakunen_A.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyagakyu_B
        '
        Me.lblSyagakyu_B.BackColor = System.Drawing.Color.White
        Me.lblSyagakyu_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSyagakyu_B.Location = New System.Drawing.Point(290, 217)
        Me.lblSyagakyu_B.Name = "lblSyagakyu_B"
        Me.lblSyagakyu_B.Size = New System.Drawing.Size(40, 42)
        Me.lblSyagakyu_B.TabIndex = 2086
        Me.lblSyagakyu_B.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyagakyu_A
        '
        Me.lblSyagakyu_A.BackColor = System.Drawing.Color.White
        Me.lblSyagakyu_A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSyagakyu_A.Location = New System.Drawing.Point(290, 178)
        Me.lblSyagakyu_A.Name = "lblSyagakyu_A"
        Me.lblSyagakyu_A.Size = New System.Drawing.Size(40, 41)
        Me.lblSyagakyu_A.TabIndex = 2085
        Me.lblSyagakyu_A.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyaB
        '
        Me.lblSyaB.BackColor = System.Drawing.Color.White
        Me.lblSyaB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSyaB.Location = New System.Drawing.Point(191, 217)
        Me.lblSyaB.Name = "lblSyaB"
        Me.lblSyaB.Size = New System.Drawing.Size(63, 41)
        Me.lblSyaB.TabIndex = 2084
        Me.lblSyaB.Text = "B問題"
        Me.lblSyaB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyaA
        '
        Me.lblSyaA.BackColor = System.Drawing.Color.White
        Me.lblSyaA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSyaA.Location = New System.Drawing.Point(191, 178)
        Me.lblSyaA.Name = "lblSyaA"
        Me.lblSyaA.Size = New System.Drawing.Size(63, 41)
        Me.lblSyaA.TabIndex = 2083
        Me.lblSyaA.Text = "A問題"
        Me.lblSyaA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokuGaknenkanten5
        '
        Me.lblKokuGaknenkanten5.BackColor = System.Drawing.Color.White
        Me.lblKokuGaknenkanten5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokuGaknenkanten5.Location = New System.Drawing.Point(830, 154)
        Me.lblKokuGaknenkanten5.Name = "lblKokuGaknenkanten5"
        Me.lblKokuGaknenkanten5.Size = New System.Drawing.Size(41, 25)
        Me.lblKokuGaknenkanten5.TabIndex = 2082
        Me.lblKokuGaknenkanten5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokuGaknenkanten4
        '
        Me.lblKokuGaknenkanten4.BackColor = System.Drawing.Color.White
        Me.lblKokuGaknenkanten4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokuGaknenkanten4.Location = New System.Drawing.Point(830, 131)
        Me.lblKokuGaknenkanten4.Name = "lblKokuGaknenkanten4"
        Me.lblKokuGaknenkanten4.Size = New System.Drawing.Size(41, 25)
        Me.lblKokuGaknenkanten4.TabIndex = 2081
        Me.lblKokuGaknenkanten4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokuGakyukanten5
        '
        Me.lblKokuGakyukanten5.BackColor = System.Drawing.Color.White
        Me.lblKokuGakyukanten5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokuGakyukanten5.Location = New System.Drawing.Point(791, 154)
        Me.lblKokuGakyukanten5.Name = "lblKokuGakyukanten5"
        Me.lblKokuGakyukanten5.Size = New System.Drawing.Size(40, 25)
        Me.lblKokuGakyukanten5.TabIndex = 2080
        Me.lblKokuGakyukanten5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokuGakyukanten4
        '
        Me.lblKokuGakyukanten4.BackColor = System.Drawing.Color.White
        Me.lblKokuGakyukanten4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokuGakyukanten4.Location = New System.Drawing.Point(791, 131)
        Me.lblKokuGakyukanten4.Name = "lblKokuGakyukanten4"
        Me.lblKokuGakyukanten4.Size = New System.Drawing.Size(40, 25)
        Me.lblKokuGakyukanten4.TabIndex = 2079
        Me.lblKokuGakyukanten4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokuGaknenkanten3
        '
        Me.lblKokuGaknenkanten3.BackColor = System.Drawing.Color.White
        Me.lblKokuGaknenkanten3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokuGaknenkanten3.Location = New System.Drawing.Point(830, 107)
        Me.lblKokuGaknenkanten3.Name = "lblKokuGaknenkanten3"
        Me.lblKokuGaknenkanten3.Size = New System.Drawing.Size(41, 25)
        Me.lblKokuGaknenkanten3.TabIndex = 2078
        Me.lblKokuGaknenkanten3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokuGakyukanten3
        '
        Me.lblKokuGakyukanten3.BackColor = System.Drawing.Color.White
        Me.lblKokuGakyukanten3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokuGakyukanten3.Location = New System.Drawing.Point(791, 107)
        Me.lblKokuGakyukanten3.Name = "lblKokuGakyukanten3"
        Me.lblKokuGakyukanten3.Size = New System.Drawing.Size(40, 25)
        Me.lblKokuGakyukanten3.TabIndex = 2077
        Me.lblKokuGakyukanten3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokuGaknenkanten2
        '
        Me.lblKokuGaknenkanten2.BackColor = System.Drawing.Color.White
        Me.lblKokuGaknenkanten2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokuGaknenkanten2.Location = New System.Drawing.Point(830, 83)
        Me.lblKokuGaknenkanten2.Name = "lblKokuGaknenkanten2"
        Me.lblKokuGaknenkanten2.Size = New System.Drawing.Size(41, 25)
        Me.lblKokuGaknenkanten2.TabIndex = 2076
        Me.lblKokuGaknenkanten2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokuGakyukanten2
        '
        Me.lblKokuGakyukanten2.BackColor = System.Drawing.Color.White
        Me.lblKokuGakyukanten2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokuGakyukanten2.Location = New System.Drawing.Point(791, 83)
        Me.lblKokuGakyukanten2.Name = "lblKokuGakyukanten2"
        Me.lblKokuGakyukanten2.Size = New System.Drawing.Size(40, 25)
        Me.lblKokuGakyukanten2.TabIndex = 2075
        Me.lblKokuGakyukanten2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.lblKoku_Goukei)
        Me.Panel2.Controls.Add(Me.lblKoku_B)
        Me.Panel2.Controls.Add(Me.lblKoku_A)
        Me.Panel2.Controls.Add(Me.lblLineKoku50)
        Me.Panel2.Controls.Add(Me.Label40)
        Me.Panel2.Controls.Add(Me.Label41)
        Me.Panel2.Controls.Add(Me.Label42)
        Me.Panel2.Controls.Add(Me.Label43)
        Me.Panel2.Controls.Add(Me.Label44)
        Me.Panel2.Controls.Add(Me.Label46)
        Me.Panel2.Controls.Add(Me.Label47)
        Me.Panel2.Controls.Add(Me.Label52)
        Me.Panel2.Controls.Add(Me.Label53)
        Me.Panel2.Controls.Add(Me.Label56)
        Me.Panel2.Controls.Add(Me.Label58)
        Me.Panel2.Controls.Add(Me.Label59)
        Me.Panel2.Controls.Add(Me.Label60)
        Me.Panel2.Controls.Add(Me.Label61)
        Me.Panel2.Controls.Add(Me.Label62)
        Me.Panel2.Location = New System.Drawing.Point(369, 59)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(299, 120)
        Me.Panel2.TabIndex = 2074
        '
        'lblKoku_Goukei
        '
        Me.lblKoku_Goukei.BackColor = System.Drawing.Color.Blue
        Me.lblKoku_Goukei.Location = New System.Drawing.Point(0, 87)
        Me.lblKoku_Goukei.Name = "lblKoku_Goukei"
        Me.lblKoku_Goukei.Size = New System.Drawing.Size(108, 25)
        Me.lblKoku_Goukei.TabIndex = 2037
        '
        'lblKoku_B
        '
        Me.lblKoku_B.BackColor = System.Drawing.Color.Blue
        Me.lblKoku_B.Location = New System.Drawing.Point(0, 46)
        Me.lblKoku_B.Name = "lblKoku_B"
        Me.lblKoku_B.Size = New System.Drawing.Size(108, 25)
        Me.lblKoku_B.TabIndex = 2034
        '
        'lblKoku_A
        '
        Me.lblKoku_A.BackColor = System.Drawing.Color.Blue
        Me.lblKoku_A.Location = New System.Drawing.Point(0, 6)
        Me.lblKoku_A.Name = "lblKoku_A"
        Me.lblKoku_A.Size = New System.Drawing.Size(123, 25)
        Me.lblKoku_A.TabIndex = 2035
        '
        'lblLineKoku50
        '
        Me.lblLineKoku50.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLineKoku50.Location = New System.Drawing.Point(150, -2)
        Me.lblLineKoku50.Name = "lblLineKoku50"
        Me.lblLineKoku50.Size = New System.Drawing.Size(1, 120)
        Me.lblLineKoku50.TabIndex = 2038
        '
        'Label40
        '
        Me.Label40.BackColor = System.Drawing.Color.White
        Me.Label40.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label40.ForeColor = System.Drawing.Color.Green
        Me.Label40.Location = New System.Drawing.Point(6, 238)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(23, 12)
        Me.Label40.TabIndex = 1586
        Me.Label40.Text = "100"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label41
        '
        Me.Label41.BackColor = System.Drawing.Color.White
        Me.Label41.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label41.ForeColor = System.Drawing.Color.Fuchsia
        Me.Label41.Location = New System.Drawing.Point(6, 202)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(23, 12)
        Me.Label41.TabIndex = 1584
        Me.Label41.Text = "100"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label42
        '
        Me.Label42.BackColor = System.Drawing.Color.White
        Me.Label42.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label42.ForeColor = System.Drawing.Color.Blue
        Me.Label42.Location = New System.Drawing.Point(6, 220)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(23, 12)
        Me.Label42.TabIndex = 1585
        Me.Label42.Text = "100"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label43
        '
        Me.Label43.BackColor = System.Drawing.Color.White
        Me.Label43.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label43.ForeColor = System.Drawing.Color.Green
        Me.Label43.Location = New System.Drawing.Point(186, 237)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(23, 12)
        Me.Label43.TabIndex = 1583
        Me.Label43.Text = "100"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label44
        '
        Me.Label44.BackColor = System.Drawing.Color.White
        Me.Label44.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label44.ForeColor = System.Drawing.Color.Fuchsia
        Me.Label44.Location = New System.Drawing.Point(186, 201)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(23, 12)
        Me.Label44.TabIndex = 1581
        Me.Label44.Text = "100"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label46
        '
        Me.Label46.BackColor = System.Drawing.Color.White
        Me.Label46.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label46.ForeColor = System.Drawing.Color.Blue
        Me.Label46.Location = New System.Drawing.Point(186, 219)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(23, 12)
        Me.Label46.TabIndex = 1582
        Me.Label46.Text = "100"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label47
        '
        Me.Label47.BackColor = System.Drawing.Color.White
        Me.Label47.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label47.ForeColor = System.Drawing.Color.Green
        Me.Label47.Location = New System.Drawing.Point(189, 149)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(23, 12)
        Me.Label47.TabIndex = 1580
        Me.Label47.Text = "100"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.BackColor = System.Drawing.Color.White
        Me.Label52.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label52.ForeColor = System.Drawing.Color.Green
        Me.Label52.Location = New System.Drawing.Point(210, 150)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(11, 12)
        Me.Label52.TabIndex = 1568
        Me.Label52.Text = "%"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.BackColor = System.Drawing.Color.White
        Me.Label53.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label53.ForeColor = System.Drawing.Color.Blue
        Me.Label53.Location = New System.Drawing.Point(210, 132)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(11, 12)
        Me.Label53.TabIndex = 1567
        Me.Label53.Text = "%"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.BackColor = System.Drawing.Color.White
        Me.Label56.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label56.ForeColor = System.Drawing.Color.Green
        Me.Label56.Location = New System.Drawing.Point(31, 239)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(11, 12)
        Me.Label56.TabIndex = 1574
        Me.Label56.Text = "%"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.BackColor = System.Drawing.Color.White
        Me.Label58.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label58.ForeColor = System.Drawing.Color.Blue
        Me.Label58.Location = New System.Drawing.Point(31, 221)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(11, 12)
        Me.Label58.TabIndex = 1573
        Me.Label58.Text = "%"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.BackColor = System.Drawing.Color.White
        Me.Label59.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label59.ForeColor = System.Drawing.Color.Fuchsia
        Me.Label59.Location = New System.Drawing.Point(31, 203)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(11, 12)
        Me.Label59.TabIndex = 1572
        Me.Label59.Text = "%"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.BackColor = System.Drawing.Color.White
        Me.Label60.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label60.ForeColor = System.Drawing.Color.Fuchsia
        Me.Label60.Location = New System.Drawing.Point(210, 202)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(11, 12)
        Me.Label60.TabIndex = 1569
        Me.Label60.Text = "%"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.BackColor = System.Drawing.Color.White
        Me.Label61.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label61.ForeColor = System.Drawing.Color.Green
        Me.Label61.Location = New System.Drawing.Point(210, 238)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(11, 12)
        Me.Label61.TabIndex = 1571
        Me.Label61.Text = "%"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.BackColor = System.Drawing.Color.White
        Me.Label62.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label62.ForeColor = System.Drawing.Color.Blue
        Me.Label62.Location = New System.Drawing.Point(210, 220)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(11, 12)
        Me.Label62.TabIndex = 1570
        Me.Label62.Text = "%"
        '
        'lblKokuGaknenkanten1
        '
        Me.lblKokuGaknenkanten1.BackColor = System.Drawing.Color.White
        Me.lblKokuGaknenkanten1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokuGaknenkanten1.Location = New System.Drawing.Point(830, 59)
        Me.lblKokuGaknenkanten1.Name = "lblKokuGaknenkanten1"
        Me.lblKokuGaknenkanten1.Size = New System.Drawing.Size(41, 25)
        Me.lblKokuGaknenkanten1.TabIndex = 2073
        Me.lblKokuGaknenkanten1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokuGakyukanten1
        '
        Me.lblKokuGakyukanten1.BackColor = System.Drawing.Color.White
        Me.lblKokuGakyukanten1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokuGakyukanten1.Location = New System.Drawing.Point(791, 59)
        Me.lblKokuGakyukanten1.Name = "lblKokuGakyukanten1"
        Me.lblKokuGakyukanten1.Size = New System.Drawing.Size(40, 25)
        Me.lblKokuGakyukanten1.TabIndex = 2072
        Me.lblKokuGakyukanten1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokukantenName5
        '
        Me.lblKokukantenName5.BackColor = System.Drawing.Color.White
        Me.lblKokukantenName5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokukantenName5.Location = New System.Drawing.Point(667, 154)
        Me.lblKokukantenName5.Name = "lblKokukantenName5"
        Me.lblKokukantenName5.Size = New System.Drawing.Size(86, 25)
        Me.lblKokukantenName5.TabIndex = 2071
        Me.lblKokukantenName5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokukantenName4
        '
        Me.lblKokukantenName4.BackColor = System.Drawing.Color.White
        Me.lblKokukantenName4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokukantenName4.Location = New System.Drawing.Point(667, 131)
        Me.lblKokukantenName4.Name = "lblKokukantenName4"
        Me.lblKokukantenName4.Size = New System.Drawing.Size(86, 25)
        Me.lblKokukantenName4.TabIndex = 2070
        Me.lblKokukantenName4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokukantenName3
        '
        Me.lblKokukantenName3.BackColor = System.Drawing.Color.White
        Me.lblKokukantenName3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokukantenName3.Location = New System.Drawing.Point(667, 107)
        Me.lblKokukantenName3.Name = "lblKokukantenName3"
        Me.lblKokukantenName3.Size = New System.Drawing.Size(86, 25)
        Me.lblKokukantenName3.TabIndex = 2068
        Me.lblKokukantenName3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokukantenName1
        '
        Me.lblKokukantenName1.BackColor = System.Drawing.Color.White
        Me.lblKokukantenName1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokukantenName1.Location = New System.Drawing.Point(667, 59)
        Me.lblKokukantenName1.Name = "lblKokukantenName1"
        Me.lblKokukantenName1.Size = New System.Drawing.Size(86, 28)
        Me.lblKokukantenName1.TabIndex = 2067
        Me.lblKokukantenName1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokugakunen_B
        '
        Me.lblKokugakunen_B.BackColor = System.Drawing.Color.White
        Me.lblKokugakunen_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokugakunen_B.Location = New System.Drawing.Point(329, 99)
        Me.lblKokugakunen_B.Name = "lblKokugakunen_B"
        Me.lblKokugakunen_B.Size = New System.Drawing.Size(41, 40)
        Me.lblKokugakunen_B.TabIndex = 2065
        Me.lblKokugakunen_B.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokugakunen_A
        '
        Me.lblKokugakunen_A.BackColor = System.Drawing.Color.White
        Me.lblKokugakunen_A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokugakunen_A.Location = New System.Drawing.Point(329, 59)
        Me.lblKokugakunen_A.Name = "lblKokugakunen_A"
        Me.lblKokugakunen_A.Size = New System.Drawing.Size(41, 41)
        Me.lblKokugakunen_A.TabIndex = 2064
        Me.lblKokugakunen_A.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokugakyu_B
        '
        Me.lblKokugakyu_B.BackColor = System.Drawing.Color.White
        Me.lblKokugakyu_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokugakyu_B.Location = New System.Drawing.Point(290, 99)
        Me.lblKokugakyu_B.Name = "lblKokugakyu_B"
        Me.lblKokugakyu_B.Size = New System.Drawing.Size(40, 40)
        Me.lblKokugakyu_B.TabIndex = 2063
        Me.lblKokugakyu_B.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokugakyu_A
        '
        Me.lblKokugakyu_A.BackColor = System.Drawing.Color.White
        Me.lblKokugakyu_A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokugakyu_A.Location = New System.Drawing.Point(290, 59)
        Me.lblKokugakyu_A.Name = "lblKokugakyu_A"
        Me.lblKokugakyu_A.Size = New System.Drawing.Size(40, 41)
        Me.lblKokugakyu_A.TabIndex = 2062
        Me.lblKokugakyu_A.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokuB
        '
        Me.lblKokuB.BackColor = System.Drawing.Color.White
        Me.lblKokuB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokuB.Location = New System.Drawing.Point(191, 99)
        Me.lblKokuB.Name = "lblKokuB"
        Me.lblKokuB.Size = New System.Drawing.Size(63, 40)
        Me.lblKokuB.TabIndex = 2061
        Me.lblKokuB.Text = "B問題"
        Me.lblKokuB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokuA
        '
        Me.lblKokuA.BackColor = System.Drawing.Color.White
        Me.lblKokuA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokuA.Location = New System.Drawing.Point(191, 59)
        Me.lblKokuA.Name = "lblKokuA"
        Me.lblKokuA.Size = New System.Drawing.Size(63, 41)
        Me.lblKokuA.TabIndex = 2060
        Me.lblKokuA.Text = "A問題"
        Me.lblKokuA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label17.Location = New System.Drawing.Point(167, 416)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(25, 120)
        Me.Label17.TabIndex = 2059
        Me.Label17.Text = "理科"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label16.Location = New System.Drawing.Point(167, 297)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(25, 120)
        Me.Label16.TabIndex = 2058
        Me.Label16.Text = "算数"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Location = New System.Drawing.Point(167, 178)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(25, 120)
        Me.Label3.TabIndex = 2057
        Me.Label3.Text = "社会"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label14.Location = New System.Drawing.Point(167, 59)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(25, 120)
        Me.Label14.TabIndex = 2056
        Me.Label14.Text = "国語"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label13.Location = New System.Drawing.Point(830, 30)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(41, 30)
        Me.Label13.TabIndex = 2055
        Me.Label13.Text = "学年"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label12.Location = New System.Drawing.Point(791, 30)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(40, 30)
        Me.Label12.TabIndex = 2054
        Me.Label12.Text = "学級"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label11.Location = New System.Drawing.Point(791, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(80, 31)
        Me.Label11.TabIndex = 2053
        Me.Label11.Text = "平均点"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label10.Location = New System.Drawing.Point(667, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(86, 60)
        Me.Label10.TabIndex = 2052
        Me.Label10.Text = "評価領域"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Location = New System.Drawing.Point(369, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(299, 60)
        Me.Label8.TabIndex = 2050
        Me.Label8.Text = "到達率グラフ"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Location = New System.Drawing.Point(329, 30)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 30)
        Me.Label4.TabIndex = 2049
        Me.Label4.Text = "学年"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Location = New System.Drawing.Point(290, 30)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 30)
        Me.Label5.TabIndex = 2048
        Me.Label5.Text = "学級"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label24.Location = New System.Drawing.Point(290, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(80, 31)
        Me.Label24.TabIndex = 2047
        Me.Label24.Text = "平均点"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label26.Location = New System.Drawing.Point(191, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(63, 60)
        Me.Label26.TabIndex = 2046
        Me.Label26.Text = "得点"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label342
        '
        Me.Label342.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label342.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label342.Location = New System.Drawing.Point(167, 0)
        Me.Label342.Name = "Label342"
        Me.Label342.Size = New System.Drawing.Size(25, 60)
        Me.Label342.TabIndex = 2045
        Me.Label342.Text = "教科"
        Me.Label342.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'sprList
        '
        Me.sprList.AccessibleDescription = "sprList, Sheet1, Row 0, Column 0, "
        Me.sprList.AllowUserToTouchZoom = False
        Me.sprList.AllowUserZoom = False
        Me.sprList.BackColor = System.Drawing.Color.LightYellow
        Me.sprList.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.sprList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sprList.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprList.EditModePermanent = True
        Me.sprList.EditModeReplace = True
        Me.sprList.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.sprList.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.sprList.Location = New System.Drawing.Point(850, 519)
        Me.sprList.Name = "sprList"
        Me.sprList.PanningMode = FarPoint.Win.Spread.SpreadPanningMode.Disabled
        Me.sprList.RetainSelectionBlock = False
        Me.sprList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.sprList.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprList.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprList.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprList_Sheet1})
        Me.sprList.ShowGrippersInEditingStatus = False
        Me.sprList.Size = New System.Drawing.Size(10, 10)
        Me.sprList.TabIndex = 6
        Me.sprList.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.sprList.Visible = False
        '
        'sprList_Sheet1
        '
        Me.sprList_Sheet1.Reset()
        Me.sprList_Sheet1.SheetName = "Sheet1"
        Me.sprList_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprList_Sheet1.ColumnCount = 12
        Me.sprList_Sheet1.RowCount = 40
        Me.sprList_Sheet1.Models = resources.GetObject("sprList_Sheet1.Models")
        Me.sprList_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'lstJido
        '
        Me.lstJido.Location = New System.Drawing.Point(3, 0)
        Me.lstJido.Name = "lstJido"
        Me.lstJido.SelectedIndex = -1
        Me.lstJido.SelectedValue = ""
        Me.lstJido.Size = New System.Drawing.Size(164, 542)
        Me.lstJido.TabIndex = 1416
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(11, 540)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(487, 15)
        Me.Label1.TabIndex = 2244
        Me.Label1.Text = "観点別に集計・分析する場合は、小設問入力をおこなってください"
        '
        'F_GakuBunseki
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1140, 690)
        Me.IconImage = ComControl.ComHimaForm.タイトルアイコン.校舎白
        Me.IsSubDialog = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1156, 728)
        Me.MenuNo = ComShare.CS.clsCst.メニューNO.集計分析
        Me.Name = "F_GakuBunseki"
        Me.Tag = ""
        Me.Title = "学力調査トレーニング"
        Me.UseMaximumButton = False
        Me.学期コンボ種類 = ComControl.ComHimaFormB.学期種類.なし
        Me.教科コンボ使用 = False
        Me.教科フレーム = ComControl.ComHimaFormB.教科フレーム種類.なし
        Me.pnlFill.ResumeLayout(False)
        Me.pnlFill.PerformLayout()
        Me.pnlBase.ResumeLayout(False)
        CType(Me.picSubject6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSubject7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSubject8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSubject4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSubject9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSubject1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSubject2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSubject3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSubject5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.sprList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprList_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
