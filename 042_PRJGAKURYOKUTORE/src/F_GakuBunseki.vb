' Declares the controls and two list fields of the F_GakuBunseki form, a partial class whose parts
' all compile into one class and so share every field declared here. Four parallel label groups,
' prefixed Koku, Sya, San and Ri, repeat one suffix pattern (A and B variants, Goukei totals,
' kanten, kantenName, Gakyukanten and Gaknenkanten numbered 1 to 5, and kojin, gakyu and gakunen
' labels), so a change to one group usually needs the same change in the other three. A FarPoint
' spreadsheet, an Excel component and a list control complete the form surface. Imports in Visual
' Basic are file-scoped, so these apply only to this file and not to the other parts of the
' partial class.
Imports System.Math
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class F_GakuBunseki
    Inherits ComControl.ComHimaFormC

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents makes each control visible across the assembly and lets Handles clauses in
    ''' any part of the class bind to its events. Assigning a new instance to the field moves those
    ''' handlers to the new object. The field stays Nothing until something assigns it.
    ''' </summary>
    Friend WithEvents XlsCreator1 As ComControl.ComExcel
    Friend WithEvents Label6 As Label
    ''' <summary>
    ''' Typed as the ComControl list class rather than a plain ListBox, so its members and events
    ''' are the ones that class exposes.
    ''' </summary>
    Friend WithEvents lstJido As ComControl.ComListJido
    ''' <summary>
    ''' Each group has four Goukei labels: gakunen, gakyu, kojin and the bare one. Koku, Sya and San
    ''' repeat the same names. Any code that addresses them by name depends on those suffixes
    ''' staying identical across groups.
    ''' </summary>
    Friend WithEvents lblRigakunen_Goukei As Label
    Friend WithEvents lblRigakyu_Goukei As Label
    Friend WithEvents lblRikojin_Goukei As Label
    Friend WithEvents lblRiGoukei As Label
    Friend WithEvents lblSangakunen_Goukei As Label
    Friend WithEvents lblSangakyu_Goukei As Label
    Friend WithEvents lblSankojin_Goukei As Label
    Friend WithEvents lblSanGoukei As Label
    Friend WithEvents lblSyagakunen_Goukei As Label
    Friend WithEvents lblSyagakyu_Goukei As Label
    Friend WithEvents lblSyakojin_Goukei As Label
    Friend WithEvents lblSyaGoukei As Label
    Friend WithEvents lblKokugakunen_Goukei As Label
    Friend WithEvents lblKokugakyu_Goukei As Label
    Friend WithEvents lblKokukojin_Goukei As Label
    ''' <summary>
    ''' This Koku label is declared among the Ri labels. Declaration order has no effect on layout
    ''' or behavior, which come only from each control's own property settings.
    ''' </summary>
    Friend WithEvents lblKokukantenName2 As Label
    Friend WithEvents lblKokuGoukei As Label
    Friend WithEvents lblRiGaknenkanten2 As Label
    Friend WithEvents lblRiGaknenkanten1 As Label
    Friend WithEvents lblRiGaknenkanten5 As Label
    Friend WithEvents lblRiGaknenkanten4 As Label
    Friend WithEvents lblRiGaknenkanten3 As Label
    ''' <summary>
    ''' Each group carries five A/B pairs: kojin, gakyu, gakunen, the bare prefix (lblRiA/lblRiB)
    ''' and the underscored prefix (lblRi_A/lblRi_B). The last two differ only by the underscore, so
    ''' check which one is meant before editing.
    ''' </summary>
    Friend WithEvents lblRikojin_B As Label
    Friend WithEvents lblRikojin_A As Label
    ''' <summary>
    ''' Gakyukanten, Gaknenkanten, kanten and kantenName each run from 1 to 5 in every group. They
    ''' are declared in no numeric order, so search for the full name rather than relying on
    ''' position.
    ''' </summary>
    Friend WithEvents lblRiGakyukanten1 As Label
    Friend WithEvents lblRikanten1 As Label
    Friend WithEvents lblRikantenName1 As Label
    Friend WithEvents lblRiGakyukanten5 As Label
    Friend WithEvents lblRiGakyukanten4 As Label
    Friend WithEvents lblRikanten5 As Label
    Friend WithEvents lblRikanten4 As Label
    Friend WithEvents lblRiGakyukanten3 As Label
    Friend WithEvents lblRikanten3 As Label
    Friend WithEvents lblRiGakyukanten2 As Label
    Friend WithEvents lblRikanten2 As Label
    ''' <summary>
    ''' Panel7, Panel5, Panel3 and Panel2 are declared between the Ri, San, Sya and Koku label runs.
    ''' Which controls each panel contains does not follow from where it is declared.
    ''' </summary>
    Friend WithEvents Panel7 As Panel
    Friend WithEvents lblRi_Goukei As Label
    Friend WithEvents lblRi_A As Label
    Friend WithEvents lblRi_B As Label
    Friend WithEvents Label233 As Label
    Friend WithEvents Label234 As Label
    Friend WithEvents Label235 As Label
    Friend WithEvents Label236 As Label
    Friend WithEvents Label237 As Label
    Friend WithEvents Label238 As Label
    Friend WithEvents Label239 As Label
    Friend WithEvents Label244 As Label
    Friend WithEvents Label245 As Label
    Friend WithEvents Label248 As Label
    Friend WithEvents Label250 As Label
    Friend WithEvents Label251 As Label
    Friend WithEvents Label252 As Label
    Friend WithEvents Label253 As Label
    Friend WithEvents Label254 As Label
    ''' <summary>
    ''' lblLineRi50 has one counterpart per group: lblLineSan50, lblLineSya50 and lblLineKoku50.
    ''' </summary>
    Friend WithEvents lblLineRi50 As Label
    Friend WithEvents lblRikantenName5 As Label
    Friend WithEvents lblRikantenName4 As Label
    Friend WithEvents lblRikantenName3 As Label
    Friend WithEvents lblRikantenName2 As Label
    Friend WithEvents lblRigakunen_B As Label
    Friend WithEvents lblRigakunen_A As Label
    Friend WithEvents lblRigakyu_B As Label
    Friend WithEvents lblRigakyu_A As Label
    Friend WithEvents lblRiB As Label
    Friend WithEvents lblRiA As Label
    Friend WithEvents lblSanGaknenkanten2 As Label
    Friend WithEvents lblSanGaknenkanten1 As Label
    Friend WithEvents lblSanGaknenkanten5 As Label
    Friend WithEvents lblSanGaknenkanten4 As Label
    Friend WithEvents lblSanGaknenkanten3 As Label
    Friend WithEvents lblSankojin_B As Label
    Friend WithEvents lblSankojin_A As Label
    Friend WithEvents lblSanGakyukanten1 As Label
    Friend WithEvents lblSankanten1 As Label
    Friend WithEvents lblSankantenName1 As Label
    Friend WithEvents lblSanGakyukanten5 As Label
    Friend WithEvents lblSanGakyukanten4 As Label
    Friend WithEvents lblSankanten5 As Label
    Friend WithEvents lblSankanten4 As Label
    Friend WithEvents lblSanGakyukanten3 As Label
    Friend WithEvents lblSankanten3 As Label
    Friend WithEvents lblSanGakyukanten2 As Label
    Friend WithEvents lblSankanten2 As Label
    Friend WithEvents Panel5 As Panel
    Friend WithEvents lblSan_Goukei As Label
    Friend WithEvents lblSan_A As Label
    Friend WithEvents lblSan_B As Label
    Friend WithEvents Label156 As Label
    Friend WithEvents Label157 As Label
    Friend WithEvents Label158 As Label
    Friend WithEvents Label159 As Label
    Friend WithEvents Label160 As Label
    Friend WithEvents Label161 As Label
    Friend WithEvents Label162 As Label
    Friend WithEvents Label167 As Label
    Friend WithEvents Label168 As Label
    Friend WithEvents Label171 As Label
    Friend WithEvents Label173 As Label
    Friend WithEvents Label174 As Label
    Friend WithEvents Label175 As Label
    Friend WithEvents Label176 As Label
    Friend WithEvents Label177 As Label
    Friend WithEvents lblLineSan50 As Label
    Friend WithEvents lblSankantenName5 As Label
    Friend WithEvents lblSankantenName4 As Label
    Friend WithEvents lblSankantenName3 As Label
    Friend WithEvents lblSankantenName2 As Label
    Friend WithEvents lblSangakunen_B As Label
    Friend WithEvents lblSangakunen_A As Label
    Friend WithEvents lblSangakyu_B As Label
    Friend WithEvents lblSangakyu_A As Label
    Friend WithEvents lblSanB As Label
    Friend WithEvents lblSanA As Label
    Friend WithEvents lblSyaGaknenkanten2 As Label
    Friend WithEvents lblSyaGaknenkanten1 As Label
    Friend WithEvents lblSyaGaknenkanten5 As Label
    Friend WithEvents lblSyaGaknenkanten4 As Label
    Friend WithEvents lblSyaGaknenkanten3 As Label
    Friend WithEvents lblSyakojin_B As Label
    Friend WithEvents lblSyakojin_A As Label
    ''' <summary>
    ''' The Koku kojin and kanten labels are declared here among the Sya group. As elsewhere in this
    ''' list, their place has no bearing on how they behave.
    ''' </summary>
    Friend WithEvents lblKokukojin_B As Label
    Friend WithEvents Label283 As Label
    Friend WithEvents lblKokukanten5 As Label
    Friend WithEvents Label278 As Label
    Friend WithEvents lblKokukanten4 As Label
    Friend WithEvents lblKokukanten1 As Label
    Friend WithEvents lblKokukanten3 As Label
    Friend WithEvents lblKokukojin_A As Label
    Friend WithEvents lblKokukanten2 As Label
    Friend WithEvents lblSyaGakyukanten1 As Label
    Friend WithEvents lblSyakanten1 As Label
    Friend WithEvents lblSyakantenName1 As Label
    Friend WithEvents lblSyaGakyukanten5 As Label
    Friend WithEvents lblSyaGakyukanten4 As Label
    Friend WithEvents lblSyakanten5 As Label
    Friend WithEvents lblSyakanten4 As Label
    Friend WithEvents lblSyaGakyukanten3 As Label
    Friend WithEvents lblSyakanten3 As Label
    Friend WithEvents lblSyaGakyukanten2 As Label
    Friend WithEvents lblSyakanten2 As Label
    Friend WithEvents Panel3 As Panel
    Friend WithEvents lblSya_Goukei As Label
    Friend WithEvents lblSya_A As Label
    Friend WithEvents lblSya_B As Label
    Friend WithEvents Label76 As Label
    Friend WithEvents Label77 As Label
    Friend WithEvents Label78 As Label
    Friend WithEvents Label79 As Label
    Friend WithEvents Label80 As Label
    Friend WithEvents Label81 As Label
    Friend WithEvents Label82 As Label
    Friend WithEvents Label87 As Label
    Friend WithEvents Label88 As Label
    Friend WithEvents Label91 As Label
    Friend WithEvents Label93 As Label
    Friend WithEvents Label94 As Label
    Friend WithEvents Label95 As Label
    Friend WithEvents Label96 As Label
    Friend WithEvents Label97 As Label
    Friend WithEvents lblLineSya50 As Label
    Friend WithEvents lblSyakantenName5 As Label
    Friend WithEvents lblSyakantenName4 As Label
    Friend WithEvents lblSyakantenName3 As Label
    Friend WithEvents lblSyakantenName2 As Label
    Friend WithEvents lblSyagakunen_B As Label
    Friend WithEvents lblSyagakunen_A As Label
    Friend WithEvents lblSyagakyu_B As Label
    Friend WithEvents lblSyagakyu_A As Label
    Friend WithEvents lblSyaB As Label
    Friend WithEvents lblSyaA As Label
    Friend WithEvents lblKokuGaknenkanten5 As Label
    Friend WithEvents lblKokuGaknenkanten4 As Label
    Friend WithEvents lblKokuGakyukanten5 As Label
    Friend WithEvents lblKokuGakyukanten4 As Label
    Friend WithEvents lblKokuGaknenkanten3 As Label
    Friend WithEvents lblKokuGakyukanten3 As Label
    Friend WithEvents lblKokuGaknenkanten2 As Label
    Friend WithEvents lblKokuGakyukanten2 As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents lblKoku_Goukei As Label
    Friend WithEvents lblKoku_B As Label
    Friend WithEvents lblKoku_A As Label
    Friend WithEvents lblLineKoku50 As Label
    Friend WithEvents Label40 As Label
    Friend WithEvents Label41 As Label
    Friend WithEvents Label42 As Label
    Friend WithEvents Label43 As Label
    Friend WithEvents Label44 As Label
    Friend WithEvents Label46 As Label
    Friend WithEvents Label47 As Label
    Friend WithEvents Label52 As Label
    Friend WithEvents Label53 As Label
    Friend WithEvents Label56 As Label
    Friend WithEvents Label58 As Label
    Friend WithEvents Label59 As Label
    Friend WithEvents Label60 As Label
    Friend WithEvents Label61 As Label
    Friend WithEvents Label62 As Label
    Friend WithEvents lblKokuGaknenkanten1 As Label
    Friend WithEvents lblKokuGakyukanten1 As Label
    Friend WithEvents lblKokukantenName5 As Label
    Friend WithEvents lblKokukantenName4 As Label
    Friend WithEvents lblKokukantenName3 As Label
    Friend WithEvents lblKokukantenName1 As Label
    Friend WithEvents lblKokugakunen_B As Label
    Friend WithEvents lblKokugakunen_A As Label
    Friend WithEvents lblKokugakyu_B As Label
    Friend WithEvents lblKokugakyu_A As Label
    Friend WithEvents lblKokuB As Label
    Friend WithEvents lblKokuA As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents Label26 As Label
    Friend WithEvents Label342 As Label
    ''' <summary>
    ''' FpSpread is the FarPoint grid control that hosts the sheets. A SheetView holds the rows,
    ''' columns and cells of one sheet, so cell data is read and written through sprList_Sheet1,
    ''' while sprList itself handles the control-level events.
    ''' </summary>
    Friend WithEvents sprList As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprList_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Label1 As Label

    ''' <summary>
    ''' This field is not WithEvents, so no Handles clause can bind to it. It starts as Nothing, and
    ''' because it is Private, every part of this partial class can reach it but other types cannot.
    ''' </summary>
    Private NEN_JD_TOKUTEN_SYO As ComClass.LIST_JD_TOKUTEN_SYO   '学力特典書 

    ''' <summary>
    ''' It has the same access and starting value as the field above. The two list objects are held
    ''' side by side for the other parts of the class to read and fill.
    ''' </summary>
    Private NEN_JD_GAKUTORE As ComClass.LIST_JD_GAKUTORE         '学力取込 

End Class
