/*
 * Builds per-sheet preview data for a spreadsheet report and keeps its cell and text records in
 * one shared work stream. SetViewData picks sheets from an Xls or Xlsx core. For each sheet,
 * XlsReadItem or XlsxReadItem reads the header and footer, cell attributes, number formats, fonts,
 * drawing shapes, paper setup and page breaks into a ViewData. XlsGetData or XlsxGetData then
 * walks the cells: it can evaluate formulas first, folds merged ranges into their top-left cell,
 * appends an attribute number plus text to the work stream for each kept cell, and marks
 * conditional-format hits and hyperlinks. The colour palette from the first sheet read is shared
 * by later sheets, and XlsReadData or XlsxReadData later rebuild only the cell records of one view
 * from the report file at the same list index. Clear, which Dispose calls, deletes the temporary
 * files and view data and leaves the document invalid.
 */
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.Text;
using System.Collections.Generic;
using System.IO;
using JalvoRia.ExcelCreator.Xls;

namespace JalvoRia.ExcelCreator {
    /// <summary>
    /// Owns one work stream for its whole life. Every CellData.pos and shapeText.pos stored in the
    /// view data is an offset into that stream, so the stream must stay open while any ViewData of
    /// this document is read; Clear closes it. The PDF-related fields are only stored and returned
    /// by their properties here.
    /// </summary>
    public class Document : IDisposable {
        /// <summary>
        /// Values of CellAttrInfo.alc compared in the data readers. A cell whose alignment equals
        /// CellAlignFill widens the used range even when it is empty. CellAlignCenter,
        /// CellAlignRight and wrapping make the cell's formatted text lose its trailing whitespace.
        /// </summary>
        private const int CellAlignFill = 6;
        private const int CellAlignCenter = 7;
        private const int CellAlignRight = 8;

        /// <summary>
        /// Guards Dispose(bool), so a second Dispose call does not run Clear again.
        /// </summary>
        protected bool disposed = false;
        /// <summary>
        /// Report files paired by index with viewDataArray: XlsReadData and XlsxReadData read
        /// reportInfoArray[i] into viewDataArray[i], so both lists must be kept in the same order.
        /// Clear deletes each distinct non-empty file name listed here.
        /// </summary>
        private List<ReportInfo> reportInfoArray = new List<ReportInfo>();
        /// <summary>
        /// One entry per sheet read, appended in the order SetViewData visits the sheets. Clear
        /// disposes every entry and then empties the list.
        /// </summary>
        private List<ViewData> viewDataArray = new List<ViewData>();

        private string documentName;
        /// <summary>
        /// Path of the file behind the work stream in StreamMode.MemoryMax. It stays null in other
        /// modes, which is why Clear checks it before deleting.
        /// </summary>
        private string workFileName;
        /// <summary>
        /// Record store shared by every sheet. Each cell record is an int attribute number, then an
        /// int text length, then one TextInfo when text is written; each shape text is a TextInfo
        /// array. In this class every append first seeks to the end, so the seek-and-read done for
        /// merged cells does not make later writes overwrite earlier records.
        /// </summary>
        private WorkStream workStream;
        private string reportDocumentName;
        private bool isOpen;
        private bool isViewing = false;
        /// <summary>
        /// Set by callers while printing. Clear polls this flag and blocks until it is false, so a
        /// caller that leaves it true makes Clear wait forever.
        /// </summary>
        private bool isProcessing = false;
        /// <summary>
        /// Starts true and becomes false only in Clear; nothing here sets it back to true.
        /// </summary>
        private bool isValid = true;
        /// <summary>
        /// Works together with applyFormula to gate formula evaluation: computed results replace
        /// cell values only when applyFormula is true and excelMode is false.
        /// </summary>
        private bool excelMode = false;
        /// <summary>
        /// Passed unchanged to the FormatCellData call of either core for every formatted cell.
        /// </summary>
        private bool doubleMode = false;
        private bool applyFormula = false;
        // PDF関連
        private string pdfTitle = "ExcelCreator 2016";
        private string pdfSubject;
        private string pdfApplication = "ExcelCreator 2016";
        private string pdfProducer = "ExcelCreator 2016";
        private string pdfAuthor = "Sample Vendor Ltd.";
        private ImageType pdfImageType;
        private string[] pdfEmbedFonts;
        private int pdfQuality;
        private int pdfPatternQuality;
        private bool pdfIsReplaceYenSign = true;
        private bool pdfIsRegacyFontStyle = false;
        private string[][] pdfEudcFiles;
        private bool pdfApplyPrintArea;
        /// <summary>
        /// The value (-1, -1) means no limit, and each axis is tested separately. The data readers
        /// drop a cell whose column is above X or whose row is above Y. Shapes or hyperlinks that
        /// end beyond the limit are not allowed to widen the used range.
        /// </summary>
        private Point limitCellPosition = new Point(-1, -1);
        private string pdfOwnerPassword;
        private string pdfUserPassword;
        private PdfEncryptionType pdfEncryptionType = PdfEncryptionType.Aes256;
        private PdfPermit pdfPermit;

        private string sourceFileName;
        /// <summary>
        /// Extra file removed by Clear. Clear skips it when the same name was already deleted as a
        /// report file.
        /// </summary>
        private string deleteFileName;

        private ReportType reportType;
        private ExcelFileType excelFileType;

        /// <summary>
        /// Loaded once from the first sheet read by XlsReadItem or XlsxReadItem, then reused for
        /// every later sheet and by GetPalette. While it is null, GetPalette falls back to the
        /// Tools defaults.
        /// </summary>
        private Color[] colorPalettes = null;
        /// <summary>
        /// Static, so it is shared by all Document instances. It only affects documents created
        /// after it is set, because Initialize reads it once when the work file is chosen.
        /// </summary>
        private static string temporaryPath = null;

        /// <summary>
        /// Uses StreamMode.MemoryMax, which backs the work stream with a temporary file; the
        /// document name stays null.
        /// </summary>
        public Document() {
            this.Initialize((StreamMode.MemoryMax));
        }

        public Document(string name) {
            this.documentName = name;
            this.Initialize((StreamMode.MemoryMax));
        }

        /// <summary>
        /// streamMode selects the work stream backing in Initialize: MemoryMax uses a file, and
        /// every other value uses WorkStream's parameterless constructor.
        /// </summary>
        public Document(string name, StreamMode streamMode) {
            this.documentName = name;
            this.Initialize(streamMode);
        }

        /// <summary>
        /// Runs Clear through Dispose(true) and suppresses finalization; the disposed flag keeps a
        /// repeated call from clearing twice.
        /// </summary>
        public void Dispose() {
            this.Dispose(true);
            System.GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Clear runs only on the disposing path. With disposing false nothing is released, but the
        /// object is still marked as disposed.
        /// </summary>
        protected virtual void Dispose(bool disposing) {
            if (!this.disposed) {
                if (disposing) {
                    this.Clear();
                }
            }
            disposed = true;
        }

        /// <summary>
        /// Called once from each constructor, before any SetViewData call can write to the stream.
        /// </summary>
        private void Initialize(StreamMode streamMode) {
            if (streamMode == StreamMode.MemoryMax) {
                // With no TemporaryPath, Path.GetTempFileName creates an empty, uniquely named
                // file in the user's temp folder, and FileMode.Create then reopens and truncates
                // it.
                if (string.IsNullOrEmpty(temporaryPath)) {
                    this.workFileName = Path.GetTempFileName();
                } else {
                    // Joins TemporaryPath and a random name with a backslash. GetRandomFileName
                    // only produces a name, so the file itself is created by the WorkStream opened
                    // with FileMode.Create.
                    this.workFileName = temporaryPath + "\\" +
                        System.IO.Path.GetRandomFileName();
                }
                this.workStream = new WorkStream(
                                            this.workFileName,
                                            FileMode.Create,
                                            FileAccess.ReadWrite);
            } else {
                this.workStream = new WorkStream();
            }
            // Set here and cleared only by Close; Clear does not change it.
            this.isOpen = true;
        }

        /// <summary>
        /// Returns the live list, not a copy, so entries that callers add are what XlsReadData,
        /// XlsxReadData and Clear later see.
        /// </summary>
        public List<ReportInfo> ReportInfo {
            get {
                return this.reportInfoArray;
            }
        }

        /// <summary>
        /// Live list whose order matches the order in which SetViewData added the sheets.
        /// </summary>
        public List<ViewData> ViewData {
            get {
                return this.viewDataArray;
            }
        }

        public string DocumentName {
            get {
                return this.documentName;
            }
            set {
                this.documentName = value;
            }
        }

        /// <summary>
        /// ファイルがオープンされているかどうかを取得します
        /// </summary>
        public bool IsOpen {
            get {
                return this.isOpen;
            }
        }

        /// <summary>
        /// 帳票が表示状態であるかを取得します(プレビュー表示時に使用)。
        /// </summary>
        public bool IsViewing {
            get {
                return isViewing;
            }
            set {
                isViewing = value;
            }
        }

        /// <summary>
        /// プリント処理中かどうかを取得します。
        /// </summary>
        public bool IsProcessing {
            get {
                return isProcessing;
            }
            set {
                isProcessing = value;
            }
        }

        /// <summary>
        /// True from construction until Clear runs; there is no setter.
        /// </summary>
        public bool IsValid {
            get {
                return isValid;
            }
        }

        //EXCEL FILE
        public string FileName {
            get {
                return sourceFileName;
            }
            set {
                sourceFileName = value;
            }
        }

        /// <summary>
        /// Read by Clear, which deletes this file when the name is non-empty and not already among
        /// the report files.
        /// </summary>
        public string DeleteFileName {
            get {
                return deleteFileName;
            }
            set {
                deleteFileName = value;
            }
        }

        /// <summary>
        /// Chooses the reader in SetViewData(string): ExcelFileType.Xls goes to the Xls core, and
        /// any other value goes to the Xlsx core.
        /// </summary>
        public ExcelFileType ExcelFileType {
            get {
                return excelFileType;
            }
            set {
                excelFileType = value;
            }
        }

        public ReportType ReportType {
            get {
                return reportType;
            }
            set {
                reportType = value;
            }
        }

        /// <summary>
        /// Clear deletes this file when the name is non-empty, ignoring any failure.
        /// </summary>
        public string ReportDocumentName {
            get {
                return reportDocumentName;
            }
            set {
                this.reportDocumentName = value;
            }
        }

        /// <summary>
        /// When true, the formula pre-pass is skipped even if ApplyFormula is set, and the stored
        /// cell values are shown as read.
        /// </summary>
        public bool ExcelMode {
            get {
                return excelMode;
            }
            set {
                excelMode = value;
            }
        }

        /// <summary>
        /// Turns on the formula pre-pass in XlsGetData and XlsxGetData unless ExcelMode is set. Its
        /// results also feed the conditional-format checks.
        /// </summary>
        public bool ApplyFormula {
            get {
                return applyFormula;
            }
            set {
                applyFormula = value;
            }
        }

        /// <summary>
        /// Forwarded to FormatCellData for every formatted cell.
        /// </summary>
        public bool DoubleMode {
            get {
                return doubleMode;
            }
            set {
                doubleMode = value;
            }
        }

        // PDF関連
        public string PdfTitle {
            get {
                return pdfTitle;
            }
            set {
                pdfTitle = value;
            }
        }

        public string PdfAuthor {
            get {
                return pdfAuthor;
            }
            set {
                pdfAuthor = value;
            }
        }

        public string PdfSubject {
            get {
                return this.pdfSubject;
            }
            set {
                this.pdfSubject = value;
            }
        }

        public string PdfApplication {
            get {
                return pdfApplication;
            }
            set {
                pdfApplication = value;
            }
        }

        public string PdfProducer {
            get {
                return pdfProducer;
            }
            set {
                pdfProducer = value;
            }
        }

        public ImageType PdfImageType {
            get {
                return this.pdfImageType;
            }
            set {
                this.pdfImageType = value;
            }
        }

        //PDF embed font
        public string[] PdfEmbedFonts {
            get {
                return pdfEmbedFonts;
            }
            set {
                // A null value is ignored and keeps the previous array. Otherwise the array is
                // copied, so later changes to the caller's array do not reach this document.
                if (value != null) {
                    pdfEmbedFonts = new string[value.Length];
                    value.CopyTo(pdfEmbedFonts, 0);
                }
            }
        }

        //PDF quality control
        public int PdfQuality {
            get {
                return pdfQuality;
            }
            set {
                pdfQuality = value;
            }
        }

        public int PdfPatternQuality {
            get {
                return pdfPatternQuality;
            }
            set {
                pdfPatternQuality = value;
            }
        }

        public bool PdfIsReplaceYenSign {
            get {
                return pdfIsReplaceYenSign;
            }
            set {
                pdfIsReplaceYenSign = value;
            }
        }
        /// <summary>
        /// Hidden from editor completion, but still public and settable.
        /// </summary>
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public bool PdfIsRegacyFontStyle {
            get {
                return pdfIsRegacyFontStyle;
            }
            set {
                pdfIsRegacyFontStyle = value;
            }
        }
        public bool PdfApplyPrintArea {
            get {
                return pdfApplyPrintArea;
            }
            set {
                pdfApplyPrintArea = value;
            }
        }

        public string PdfOwnerPassword {
            get {
                return pdfOwnerPassword;
            }
            set {
                pdfOwnerPassword = value;
            }
        }

        public string PdfUserPassword {
            get {
                return pdfUserPassword;
            }
            set {
                pdfUserPassword = value;
            }
        }

        public PdfEncryptionType PdfEncryptionType {
            get {
                return pdfEncryptionType;
            }
            set {
                pdfEncryptionType = value;
            }
        }

        public PdfPermit PdfPermit {
            get {
                return pdfPermit;
            }
            set {
                pdfPermit = value;
            }
        }

        //Eudc
        public string[][] PdfEUDCFiles {
            get {
                return pdfEudcFiles;
            }
            set {
                // Null is ignored. CopyTo copies only the outer array, so the inner string arrays
                // are shared with the caller, and editing one of them afterwards changes this
                // document's list too.
                if (value != null) {
                    pdfEudcFiles = new string[value.Length][];
                    value.CopyTo(pdfEudcFiles, 0);
                }
            }
        }

        /// <summary>
        /// The static setter applies to every Document constructed afterwards, not to documents
        /// whose work file already exists.
        /// </summary>
        public static string TemporaryPath {
            get {
                return temporaryPath;
            }
            set {
                Document.temporaryPath = value;
            }
        }

        /// <summary>
        /// Write-only, and it must be set before SetViewData or a reload to take effect, because
        /// the shape, cell and hyperlink readers test it as they go. For example, (10, -1) drops
        /// cells right of column 10 but keeps all rows.
        /// </summary>
        public Point LimitCellPosition {
            set {
                this.limitCellPosition = value;
            }
        }

        /// <summary>
        /// 指定データをクリアします　
        /// </summary>
        public void Clear() {
            // Releases everything the document holds. It waits for printing to finish, deletes the
            // report files, closes the work stream, and deletes the work file, the report document
            // and the extra delete file. It then disposes all view data and empties both lists.
            // Each delete failure is swallowed, so one locked file does not stop the rest.
            // Afterwards IsValid is false and the work stream is closed.
            List<string> deleteFileNames = new List<string>();
            // Polls every millisecond until IsProcessing is false; another thread must clear the
            // flag, or Clear never returns.
            while (this.isProcessing) {
                System.Threading.Thread.Sleep(1);
            }
            // Report entries can share a file name, so deleteFileNames makes each name be deleted
            // once; the same set is checked later before deleting DeleteFileName. Entries with an
            // empty file name are skipped.
            foreach (ReportInfo info in this.reportInfoArray) {
                if (info.fileName.Length != 0 &&
                    !deleteFileNames.Contains(info.fileName)) {
                    deleteFileNames.Add(info.fileName);
                    try {
                        System.IO.File.Delete(info.fileName);
                    } catch { }
                }
            }
            this.workStream.Close();

            if (!string.IsNullOrEmpty(this.workFileName)) {
                try {
                    System.IO.File.Delete(this.workFileName);
                } catch { }
            }

            if (!string.IsNullOrEmpty(this.reportDocumentName)) {
                try {
                    System.IO.File.Delete(this.reportDocumentName);
                } catch { }
            }
            if (!string.IsNullOrEmpty(this.deleteFileName) &&
                !deleteFileNames.Contains(this.deleteFileName)) {
                try {
                    System.IO.File.Delete(this.deleteFileName);
                } catch { }
            }
            // Report entries are dropped without being disposed, while view data entries are
            // disposed one by one before their list is emptied.
            this.reportInfoArray.Clear();
            int n = this.viewDataArray.Count;
            for (int i = 0; i < n; i++) {
                this.viewDataArray[i].Dispose();
            }
            this.viewDataArray.Clear();
            this.isValid = false;
        }

        /// <summary>
        /// Only clears the IsOpen flag. The stream, temporary files and view data stay until Clear
        /// or Dispose.
        /// </summary>
        public void Close() {
            this.isOpen = false;
        }

        /// <summary>
        /// All four Xlsx overloads end in SetXlsxViewData(core, allPage, sheetOffset, refSheets).
        /// Omitted arguments become allPage false, offset 0 and no reference sheets.
        /// </summary>
        public int SetViewData(Xlsx.XlsxCore xlsxCore) {
            return SetXlsxViewData(xlsxCore, false);
        }

        public int SetViewData(Xlsx.XlsxCore xlsxCore, bool allPage) {
            return SetXlsxViewData(xlsxCore, allPage);
        }

        public int SetViewData(Xlsx.XlsxCore xlsxCore, bool allPage, int sheetOffset) {
            return SetXlsxViewData(xlsxCore, allPage, sheetOffset, null);
        }

        public int SetViewData(Xlsx.XlsxCore xlsxCore, bool allPage, int sheetOffset, string[] refSheets) {
            return SetXlsxViewData(xlsxCore, allPage, sheetOffset, refSheets);
        }

        private int SetXlsxViewData(Xlsx.XlsxCore xlsxCore, bool allPage) {
            return SetXlsxViewData(xlsxCore, allPage, 0, null);
        }

        /// <summary>
        /// Returns SheetCount (or 1 when allPage is false) minus the sheets rejected by refSheets.
        /// The core's current sheet is the master and gets a full XlsxReadItem; other sheets are
        /// added with only their cell data, and only when refSheets names them. Example: sheets A,
        /// B, C, D with A current, allPage true, offset 0 and refSheets {"c"} give A full, B
        /// rejected, C data only (names compare case-insensitively) and D rejected. Two views are
        /// added and 4 - 2 = 2 is returned.
        /// </summary>
        private int SetXlsxViewData(Xlsx.XlsxCore xlsxCore, bool allPage, int sheetOffset, string[] refSheets) {
            int n = xlsxCore.SheetCount;
            if (n == 0) {
                return n;
            }

            // With allPage false the loop makes at most one pass, and none when sheetOffset is
            // above 0. The name used is the current sheet's, not SheetName2(i), so only the master
            // sheet is read.
            if (!allPage) {
                n = 1;
            }
            int j = 0;
            // Captured once before the loop, because the data-only branch below sets SheetNo to
            // other sheets.
            string masterSheetName = xlsxCore.SheetName;
            for (int i = sheetOffset; i < n; i++) {
                ViewData vd = new ViewData();
                vd.sheetName = !allPage ? xlsxCore.SheetName : xlsxCore.SheetName2(i);
                // "1-99999" is the page area given to every new view; all four sheet readers set
                // it the same way.
                vd.area = "1-99999";
                if (string.Compare(vd.sheetName, masterSheetName, true) != 0) {
                    // When refSheets is null or empty, a non-master sheet is neither added nor
                    // counted in j.
                    if (refSheets != null && refSheets.Length > 0) {
                        int k = 0;
                        for (; k < refSheets.Length; k++) {
                            if (string.Compare(vd.sheetName, refSheets[k], true) == 0) {
                                break;
                            }
                        }
                        if (k >= refSheets.Length) {
                            j++;
                            continue;
                        }
                        int maxX = 0;
                        int maxY = 0;
                        // The data-only reader does not select the sheet itself, so SheetNo is set
                        // to this index first. maxX and maxY start at 0 rather than -1, so the
                        // reader returns the real used range, although that value is not kept
                        // here.
                        xlsxCore.SheetNo = i;
                        XlsxGetDataOnly(xlsxCore, vd, maxX, maxY);
                        viewDataArray.Add(vd);
                    }
                } else {
                    // XlsxReadItem selects the sheet by vd.sheetNo, or by name when that is -1, so
                    // no SheetNo assignment is needed before it.
                    XlsxReadItem(xlsxCore, vd);
                    viewDataArray.Add(vd);
                    // 定義したシートが同じじゃないと不正な帳票が開かれる対策
                    System.Threading.Thread.Sleep(1);
                }
            }
            n -= j;
            return n;
        }
        /// <summary>
        /// The Xls overloads mirror the Xlsx ones and end in SetXlsViewData(core, allPage,
        /// sheetOffset, refSheets).
        /// </summary>
        public int SetViewData(Xls.XlsCore xlsCore) {
            return SetXlsViewData(xlsCore, false);
        }

        public int SetViewData(Xls.XlsCore xlsCore, bool allPage) {
            return SetXlsViewData(xlsCore, allPage);
        }

        public int SetViewData(Xls.XlsCore xlsCore, bool allPage, int sheetOffset) {
            return SetXlsViewData(xlsCore, allPage, sheetOffset, null);
        }

        public int SetViewData(Xls.XlsCore xlsCore, bool allPage, int sheetOffset, string[] refSheets) {
            return SetXlsViewData(xlsCore, allPage, sheetOffset, refSheets);
        }

        private int SetXlsViewData(Xls.XlsCore xlsCore, bool allPage) {
            return SetXlsViewData(xlsCore, allPage, 0, null);
        }

        /// <summary>
        /// Same sheet selection and count as SetXlsxViewData. The only difference is that data-only
        /// sheets are read by XlsGetDataOnly with mode true.
        /// </summary>
        private int SetXlsViewData(Xls.XlsCore xlsCore, bool allPage, int sheetOffset, string[] refSheets) {
            int n = xlsCore.SheetCount;
            if (n == 0) {
                return n;
            }

            if (!allPage) {
                n = 1;
            }
            int j = 0;
            string masterSheetName = xlsCore.SheetName;
            for (int i = sheetOffset; i < n; i++) {
                ViewData vd = new ViewData();
                vd.sheetName = !allPage ? xlsCore.SheetName : xlsCore.SheetName2(i);
                vd.area = "1-99999";
                if (string.Compare(vd.sheetName, masterSheetName, true) != 0) {
                    if (refSheets != null && refSheets.Length > 0) {
                        int k = 0;
                        for (; k < refSheets.Length; k++) {
                            if (string.Compare(vd.sheetName, refSheets[k], true) == 0) {
                                break;
                            }
                        }
                        if (k >= refSheets.Length) {
                            j++;
                            continue;
                        }
                        int maxX = 0;
                        int maxY = 0;
                        xlsCore.SheetNo = i;
                        XlsGetDataOnly(xlsCore, vd, maxX, maxY, true);
                        viewDataArray.Add(vd);
                    }
                } else {
                    XlsReadItem(xlsCore, vd);
                    viewDataArray.Add(vd);
                    // 定義したシートが同じじゃないと不正な帳票が開かれる対策
                    System.Threading.Thread.Sleep(1);
                }
            }
            n -= j;
            return n;
        }

        /// <summary>
        /// プレビュー表示のためのデータセットをもとにビューデータを設定する。
        /// </summary>
        /// <param name="fileName">ファイル名</param>
        /// <returns>取得したシート数</returns>
        public int SetViewData(string fileName) {
            // Opens the file itself, reads every sheet in full, adds one view per sheet and
            // returns the sheet count.
            if (excelFileType == ExcelFileType.Xls) {
                return this.SetXlsViewData(fileName);
            } else {
                return this.SetXlsxViewData(fileName);
            }
        }

        private int SetXlsViewData(string fileName) {
            // A fresh Xls core is opened on fileName just for this read and closed after the loop
            // with CloseBook(false). A book with no sheets returns 0 right after opening.
            Xls.XlsCore XlsCore = new Xls.XlsCore(800912677);
            XlsCore.OpenBook(fileName, "");

            int nSheets = XlsCore.SheetCount;
            if (nSheets == 0) {
                return nSheets;
            }

            // Unlike the core-based overload there is no master sheet here: every sheet index from
            // 0 gets XlsReadItem, and all sheets share this document's palette and work stream.
            for (int i = 0; i < nSheets; i++) {
                ViewData vd = new ViewData();
                vd.sheetName = XlsCore.SheetName2(i);
                vd.area = "1-99999";

                this.XlsReadItem(XlsCore, vd);
                viewDataArray.Add(vd);

                // 定義したシートが同じじゃないと不正な帳票が開かれる対策
                System.Threading.Thread.Sleep(1);
            }

            XlsCore.CloseBook(false);
            return nSheets;
        }

        /// <summary>
        /// Xlsx counterpart of SetXlsViewData(string), in the same order: open the book, read every
        /// sheet in full, then close with CloseBook(false).
        /// </summary>
        private int SetXlsxViewData(string fileName) {
            Xlsx.XlsxCore XlsxCore = new Xlsx.XlsxCore(800912677);
            XlsxCore.OpenBook(fileName, "");

            int nSheets = XlsxCore.SheetCount;
            if (nSheets == 0) {
                return nSheets;
            }

            for (int i = 0; i < nSheets; i++) {
                ViewData vd = new ViewData();
                vd.sheetName = XlsxCore.SheetName2(i);
                vd.area = "1-99999";

                this.XlsxReadItem(XlsxCore, vd);
                viewDataArray.Add(vd);

                // 定義したシートが同じじゃないと不正な帳票が開かれる対策
                System.Threading.Thread.Sleep(1);
            }

            XlsxCore.CloseBook(false);
            return nSheets;
        }

        //ワークファンクション
        public long Seek(long offset, SeekOrigin origin) {
            // Each work-stream wrapper swallows every exception. Seek returns 0 on failure, the
            // Read overloads leave data as it was, and failed writes are simply lost. Callers
            // store the value of Seek(0, End) as a record offset, so a failed seek yields offset
            // 0.
            long ret = 0;

            try {
                ret = workStream.Seek(offset, origin);
            } catch {
            }

            return ret;
        }

        /// <summary>
        /// Write(int) and Write(long) are separate overloads. Cell records use the int form for
        /// attribute numbers and text lengths, and Read(ref int) reads them back, so writer and
        /// reader must keep matching widths.
        /// </summary>
        public void Write(int data) {
            try {
                workStream.Write(data);
            } catch {
            }
        }

        public void Write(long data) {
            try {
                workStream.Write(data);
            } catch {
            }
        }

        public void Read(ref int data) {
            try {
                workStream.Read(ref data);
            } catch {
            }
        }

        public void Read(ref long data) {
            try {
                workStream.Read(ref data);
            } catch {
            }
        }

        /// <summary>
        /// Appends the given runs at the stream's current position. Every caller in this class
        /// first seeks to the end and stores that offset, so the runs can be found again.
        /// </summary>
        public void WriteTextInfo(TextInfo[] textInfo) {
            try {
                workStream.WriteTextInfo(textInfo);
            } catch {
            }
        }

        public int GetTextInfoCount() {
            int n = 0;

            try {
                n = workStream.GetTextInfoCount();
            } catch {
            }

            return n;
        }


        public void ReadTextInfo(TextInfo[] textInfo) {
            try {
                workStream.ReadTextInfo(textInfo);
            } catch {
            }
        }

        /// <summary>
        /// Fills one ViewData from the Xls core in a fixed order. The order is: sheet selection,
        /// visibility and zero display, palette, default font, header and footer, attributes and
        /// formats, fonts, shapes, paper and margins, cell data, column widths and row heights,
        /// page breaks, then print order and print areas. Shapes must come before XlsGetData
        /// because the maxX and maxY they produce seed the used range. Fonts must come before both,
        /// because text runs look fonts up by index.
        /// </summary>
        public void XlsReadItem(Xls.XlsCore xlsCore, ViewData vd) {
            int i, n;
            int maxX = 0;
            int maxY = 0;

            // A known sheet number wins. Otherwise the number is looked up by name and cached in
            // vd.sheetNo, so later reads skip the lookup.
            if (vd.sheetNo != -1) {
                xlsCore.SheetNo = vd.sheetNo;
            } else {
                xlsCore.SheetNo = vd.sheetNo = xlsCore.SheetNo2(vd.sheetName);
            }
            vd.isVisible = xlsCore.IsVisibleSheet;
            vd.isDspZeros = xlsCore.IsDspZeros;

            // The palette is taken only from the first sheet this document reads, then reused by
            // all later sheets and workbooks.
            if (colorPalettes == null) {
                colorPalettes = xlsCore.GetPalette();
            }

            //defFont
            xlsCore.GetFont(0, ref vd.defFontName, ref vd.defFontPoint,
                ref vd.defFontColor, ref vd.defFontStyle, ref vd.defFontULine);

            // Reset before XlsGetData, which increments it once for each record appended to
            // vd.cellData.
            vd.dataCount = 0;
            /* ヘッダ・フッタを読み取ります */
            string headerWorkString = "";
            string footerWorkString = "";
            xlsCore.GetHeaderFooter(ref headerWorkString, ref footerWorkString);

            // A header or footer without an &L, &C or &R code at position 0 gets &C prepended. For
            // example, "Page &P" becomes "&CPage &P", while "&LLeft" is kept. An empty string also
            // becomes "&C", because IndexOf returns -1 rather than 0 for it.
            if (headerWorkString.IndexOf("&L") != 0 &&
                headerWorkString.IndexOf("&C") != 0 &&
                headerWorkString.IndexOf("&R") != 0) {
                StringBuilder xbuff = new StringBuilder("&C");
                xbuff.Append(headerWorkString);
                vd.headerString = xbuff.ToString();
            } else {
                vd.headerString = headerWorkString;
            }

            if (footerWorkString.IndexOf("&L") != 0 &&
                footerWorkString.IndexOf("&C") != 0 &&
                footerWorkString.IndexOf("&R") != 0) {
                StringBuilder xbuff = new StringBuilder("&C");
                xbuff.Append(footerWorkString);
                vd.footerString = xbuff.ToString();
            } else {
                vd.footerString = footerWorkString;
            }

            /*
            / ワークシート属性情報、フォント情報を作業用領域に読み取ります。
            */
            int xfMaxCount = 0;
            int fmtMaxCount = 0;

            xlsCore.GetAttrCount(ref vd.attrCount, ref xfMaxCount,
                                 ref vd.fontCount);

            // 書式データ取得
            CellAttrInfo pAtr = null;
            // The bound is inclusive: GetAttrCount's value is treated as the highest index, so
            // attrCount + 1 entries (0..attrCount) are read. The largest ifmt seen sizes
            // formatArray: ifmt values 0, 14 and 5 give an array of 15 filled by GetFormat(0)
            // through GetFormat(14), so every attribute's ifmt is a valid index.
            for (i = 0; i <= vd.attrCount; i++) {
                pAtr = new CellAttrInfo();
                xlsCore.GetAttr(i, ref pAtr);
                vd.attrInfo.Add(pAtr);
                if (pAtr.ifmt > fmtMaxCount) {
                    fmtMaxCount = pAtr.ifmt;
                }
            }

            vd.formatArray = new string[fmtMaxCount + 1];
            for (i = 0; i <= fmtMaxCount; i++) {
                vd.formatArray[i] = xlsCore.GetFormat(i);
            }

            // フォントデータ取得
            double fontPoint2 = 0d;
            int fontColor2 = 0;
            int fontStyle2 = 0;
            int fontULine2 = 0;
            string fontName2 = "";
            FontInfo pfon;
            // Inclusive bound again, so fontCount + 1 fonts are read. A font's list index is the
            // font number used by attributes (ifnt) and by text-box runs (fntNo).
            for (i = 0; i <= vd.fontCount; i++) {
                xlsCore.GetFont(i, ref fontName2, ref fontPoint2,
                    ref fontColor2, ref fontStyle2, ref fontULine2);
                // The Xls core's colour 0 is stored as 64; the Xlsx reader keeps 0.
                if (fontColor2 == 0) {
                    fontColor2 = 64;
                }

                pfon = new FontInfo();
                pfon.fontName = fontName2;
                pfon.fontPoint = fontPoint2;
                pfon.fontColor = fontColor2;
                pfon.fontStyle = fontStyle2;
                pfon.fontULine = fontULine2;
                vd.fontInfo.Add(pfon);

                // Colour, style and underline are zeroed after each font, so a GetFont call that
                // leaves them untouched yields 0 instead of the previous font's values. Name and
                // point are not reset.
                fontULine2 = fontStyle2 = fontColor2 = 0;
            }

            // 図形(ComboBox,Button等は除く)
            int shapeCount = 0;
            int tmpCount = 0;
            int type = 0;
            xlsCore.GetShapeCount(ref shapeCount, ref tmpCount);
            JalvoRia.Xls.SHAPEDATA ShapeData = new JalvoRia.Xls.SHAPEDATA();
            JalvoRia.Xls.SHAPEPOSITION sp = new JalvoRia.Xls.SHAPEPOSITION();
            // テキスト
            JalvoRia.Xls.TEXTBOXINFO tx = new JalvoRia.Xls.TEXTBOXINFO();

            // Every shape is read into the same SHAPEDATA, SHAPEPOSITION and TEXTBOXINFO
            // structures, so any field the core leaves untouched still holds the previous shape's
            // value; only tx is reset, by Init. The last GetShapeInfo argument is true only on the
            // first pass.
            for (i = 0; i < shapeCount; i++) {
                tx.Init();
                xlsCore.GetShapeInfo(ref type, ref ShapeData, ref sp, ref tx, (i == 0));
                // Charts are not recorded as shapes, but their corners still widen the used range,
                // and they are not subject to limitCellPosition. The range is exclusive: a corner
                // at column c makes maxX at least c + 1. For example, a chart from (2, 3) to (5,
                // 7) raises maxX to 6 and maxY to 8 when they were smaller.
                if (type == (int)FigureType.Chart) {
                    if (maxX <= sp.sx) {
                        maxX = (int)sp.sx + 1;
                    }
                    if (maxY <= sp.sy) {
                        maxY = (int)sp.sy + 1;
                    }
                    if (maxX <= sp.ex) {
                        maxX = (int)sp.ex + 1;
                    }
                    if (maxY <= sp.ey) {
                        maxY = (int)sp.ey + 1;
                    }
                } else {
                    // Only group, line, rectangle, oval, text box, picture and autoshape types
                    // pass; any other type becomes -1 and is skipped.
                    switch (type) {
                        case (int)FigureType.Group:
                        case (int)FigureType.Line:
                        case (int)FigureType.Rectangle:
                        case (int)FigureType.Oval:
                        case (int)FigureType.TextBox:
                        case (int)FigureType.Picture:
                        case (int)FigureType.AutoShape:
                            break;
                        default:
                            type = -1;
                            break;
                    }

                    // A shape needs all four corner cells non-negative and must not sit entirely
                    // at 0 on either axis. A shape whose start column, end column and both
                    // horizontal offsets are all 0 is dropped, and the same holds for rows.
                    if (type != -1 && sp.sx >= 0 && sp.sy >= 0 &&
                        sp.ex >= 0 && sp.ey >= 0) {
                        if (sp.sx != 0 || sp.ex != 0 ||
                            sp.sxh != 0 || sp.exh != 0) {
                            if (sp.sy != 0 || sp.ey != 0 ||
                                sp.syv != 0 || sp.eyv != 0) {
                                // Group shapes pass the type filter but are not recorded; the
                                // continue here moves the outer loop on to the next shape.
                                switch (type) {
                                    case (int)FigureType.Group:
                                    case (int)FigureType.Comment:
                                        continue;
                                    default:
                                        break;
                                }

                                // The shape is added and counted before the limit test. A shape
                                // extending past limitCellPosition therefore stays in vd.shapeInfo
                                // with only its type, angle, yellowPoint values and rectangles,
                                // and without line, fill, text or image.
                                ShapeInfo shape = new ShapeInfo();
                                vd.shapeInfo.Add(shape);
                                vd.shapeCount++;

                                shape.shapeType = ShapeData.figureNo;
                                shape.angle = ShapeData.angle;
                                shape.yellowPoint1 = ShapeData.yellowPoint1;
                                shape.yellowPoint2 = ShapeData.yellowPoint2;

                                // Rectangle is used as a corner pair, not as position and size:
                                // Width and Height hold the end column and row (rect) or the end
                                // offsets (rectRelative). The merge ranges and CellData.start in
                                // the data readers use the same convention.
                                shape.rect = new Rectangle((int)sp.sx, (int)sp.sy, (int)sp.ex, (int)sp.ey);
                                shape.rectRelative = new Rectangle((int)sp.sxh, (int)sp.syv, (int)sp.exh, (int)sp.eyv);

                                // Both axes must be within the limit, or unlimited, for the shape
                                // to widen maxX and maxY and to receive its details.
                                if (this.limitCellPosition.X < 0 || sp.ex <= this.limitCellPosition.X) {
                                    if (this.limitCellPosition.Y < 0 || sp.ey <= this.limitCellPosition.Y) {
                                        if (maxX <= sp.sx) {
                                            maxX = (int)sp.sx + 1;
                                        }
                                        if (maxY <= sp.sy) {
                                            maxY = (int)sp.sy + 1;
                                        }
                                        if (maxX <= sp.ex) {
                                            maxX = (int)sp.ex + 1;
                                        }
                                        if (maxY <= sp.ey) {
                                            maxY = (int)sp.ey + 1;
                                        }

                                        // uint.MaxValue in lineColor marks a shape without a line,
                                        // and shapeLine is then left unset.
                                        if (ShapeData.lineColor != uint.MaxValue) {
                                            shape.shapeLine = new ShapeLine();
                                            shape.shapeLine.width = ShapeData.lineWidth;
                                            // style is built by OR-ing a dash flag from this
                                            // switch with a weight flag from the next. An unlisted
                                            // code adds nothing, so only the other part's flag is
                                            // set. Example: lineDash 3 and lineStyle 2 give Dash |
                                            // Thick.
                                            switch (ShapeData.lineDash) {
                                                case 0:
                                                    shape.shapeLine.style |= (uint)LineType.Solid;
                                                    break;
                                                case 2:
                                                    shape.shapeLine.style |= (uint)LineType.Dot;
                                                    break;
                                                case 3:
                                                    shape.shapeLine.style |= (uint)LineType.Dash;
                                                    break;
                                                case 6:
                                                    shape.shapeLine.style |= (uint)LineType.SquareDot;
                                                    break;
                                                case 7:
                                                    shape.shapeLine.style |= (uint)LineType.Dash2;
                                                    break;
                                                case 8:
                                                    shape.shapeLine.style |= (uint)LineType.RoundDot;
                                                    break;
                                                case 9:
                                                    shape.shapeLine.style |= (uint)LineType.LongDash;
                                                    break;
                                                case 10:
                                                    shape.shapeLine.style |= (uint)LineType.DashDot;
                                                    break;
                                            }

                                            switch (ShapeData.lineStyle) {
                                                case 0:
                                                    shape.shapeLine.style |= (uint)LineType.Single;
                                                    break;
                                                case 1:
                                                    shape.shapeLine.style |= (uint)LineType.Thin;
                                                    break;
                                                case 2:
                                                    shape.shapeLine.style |= (uint)LineType.Thick;
                                                    break;
                                                case 3:
                                                    shape.shapeLine.style |= (uint)LineType.Double;
                                                    break;
                                                case 4:
                                                    shape.shapeLine.style |= (uint)LineType.ThickThin;
                                                    break;
                                            }

                                            // A non-zero pattern is stored as (linePattern - 195)
                                            // shifted left by 8 bits; for example, 200 adds 5 << 8
                                            // = 0x500.
                                            if (ShapeData.linePattern != 0) {
                                                shape.shapeLine.style |= (uint)(ShapeData.linePattern - 195) << 8;
                                            }

                                            // A colour with bit 0x01000000 set holds a palette
                                            // index in its low 16 bits and goes through
                                            // GetPalette. The (short) cast turns 0xFFFF into -1,
                                            // which GetPalette maps to black once a palette is
                                            // loaded. Other non-zero values are read as red in the
                                            // low byte, then green, then blue, so 0x00FF8000 gives
                                            // R 0, G 128, B 255. Zero gives black. Every Xls shape
                                            // colour below uses the same rule except the
                                            // picture-fill colours.
                                            if ((ShapeData.lineForeColor & 0x01000000) != 0) {
                                                shape.shapeLine.foreColor = GetPalette((short)(ShapeData.lineForeColor & 0x0000ffff));
                                            } else {
                                                shape.shapeLine.foreColor = (ShapeData.lineForeColor == 0) ? Color.Black :
                                                    Color.FromArgb((int)ShapeData.lineForeColor & 0xFF, ((int)ShapeData.lineForeColor & 0xFF00) >> 8, ((int)ShapeData.lineForeColor & 0xFF0000) >> 16);
                                            }

                                            if ((ShapeData.lineBackColor & 0x01000000) != 0) {
                                                shape.shapeLine.backColor = GetPalette((short)(ShapeData.lineBackColor & 0x0000ffff));
                                            } else {
                                                shape.shapeLine.backColor = (ShapeData.lineBackColor == 0) ? Color.Black :
                                                    Color.FromArgb((int)ShapeData.lineBackColor & 0xFF, ((int)ShapeData.lineBackColor & 0xFF00) >> 8, ((int)ShapeData.lineBackColor & 0xFF0000) >> 16);
                                            }

                                            shape.shapeLine.arrowStyleS = (byte)ShapeData.arrowStyleS;
                                            shape.shapeLine.arrowStyleE = (byte)ShapeData.arrowStyleE;

                                            // Start and end arrow sizes 0 to 8 map in order to the
                                            // nine SizeDetermine values, from small-thin to
                                            // large-wide; any other code leaves the default.
                                            switch (ShapeData.arrowSizeS) {
                                                case 0:
                                                    shape.shapeLine.arrowSizeS = (int)SizeDetermine.SMALL_AND_THIN;
                                                    break;
                                                case 1:
                                                    shape.shapeLine.arrowSizeS = (int)SizeDetermine.SMALL_AND_MIDDLE;
                                                    break;
                                                case 2:
                                                    shape.shapeLine.arrowSizeS = (int)SizeDetermine.SMALL_AND_WIDE;
                                                    break;
                                                case 3:
                                                    shape.shapeLine.arrowSizeS = (int)SizeDetermine.MIDDLE_AND_THIN;
                                                    break;
                                                case 4:
                                                    shape.shapeLine.arrowSizeS = (int)SizeDetermine.MIDDLE_AND_MIDDLE;
                                                    break;
                                                case 5:
                                                    shape.shapeLine.arrowSizeS = (int)SizeDetermine.MIDDLE_AND_WIDE;
                                                    break;
                                                case 6:
                                                    shape.shapeLine.arrowSizeS = (int)SizeDetermine.LARGE_AND_THIN;
                                                    break;
                                                case 7:
                                                    shape.shapeLine.arrowSizeS = (int)SizeDetermine.LARGE_AND_MIDDLE;
                                                    break;
                                                case 8:
                                                    shape.shapeLine.arrowSizeS = (int)SizeDetermine.LARGE_AND_WIDE;
                                                    break;
                                            }

                                            switch (ShapeData.arrowSizeE) {
                                                case 0:
                                                    shape.shapeLine.arrowSizeE = (int)SizeDetermine.SMALL_AND_THIN;
                                                    break;
                                                case 1:
                                                    shape.shapeLine.arrowSizeE = (int)SizeDetermine.SMALL_AND_MIDDLE;
                                                    break;
                                                case 2:
                                                    shape.shapeLine.arrowSizeE = (int)SizeDetermine.SMALL_AND_WIDE;
                                                    break;
                                                case 3:
                                                    shape.shapeLine.arrowSizeE = (int)SizeDetermine.MIDDLE_AND_THIN;
                                                    break;
                                                case 4:
                                                    shape.shapeLine.arrowSizeE = (int)SizeDetermine.MIDDLE_AND_MIDDLE;
                                                    break;
                                                case 5:
                                                    shape.shapeLine.arrowSizeE = (int)SizeDetermine.MIDDLE_AND_WIDE;
                                                    break;
                                                case 6:
                                                    shape.shapeLine.arrowSizeE = (int)SizeDetermine.LARGE_AND_THIN;
                                                    break;
                                                case 7:
                                                    shape.shapeLine.arrowSizeE = (int)SizeDetermine.LARGE_AND_MIDDLE;
                                                    break;
                                                case 8:
                                                    shape.shapeLine.arrowSizeE = (int)SizeDetermine.LARGE_AND_WIDE;
                                                    break;
                                            }
                                        }

                                        // The fill is read only when the shape has one. isHalfCls
                                        // overrides fillEffect with Gradient, and the resulting
                                        // style decides which colours are read.
                                        if (!ShapeData.isNoFill) {
                                            if (ShapeData.isHalfCls) {
                                                shape.shapeFill.style = (uint)FillType.Gradient;
                                            } else {
                                                shape.shapeFill.style = (uint)ShapeData.fillEffect;
                                            }

                                            switch ((FillType)(int)shape.shapeFill.style) {
                                                case FillType.Solid:
                                                case FillType.Gradient:
                                                    if ((ShapeData.fillColor & 0x01000000) != 0) {
                                                        shape.shapeFill.foreColor = GetPalette((short)(ShapeData.fillColor & 0x0000ffff));
                                                    } else {
                                                        shape.shapeFill.foreColor = (ShapeData.fillColor == 0) ? Color.Black :
                                                            Color.FromArgb((int)ShapeData.fillColor & 0xFF, ((int)ShapeData.fillColor & 0xFF00) >> 8, ((int)ShapeData.fillColor & 0xFF0000) >> 16);
                                                    }
                                                    break;
                                                case FillType.Pattern:
                                                    // Pattern fills store (patternNo - 195) shifted left
                                                    // by 8 bits, and read both pattern colours with the
                                                    // usual palette or red-green-blue rule.
                                                    shape.shapeFill.style |= (uint)(ShapeData.patternNo - 195) << 8;
                                                    if ((ShapeData.foreColor & 0x01000000) != 0) {
                                                        shape.shapeFill.foreColor = GetPalette((short)(ShapeData.foreColor & 0x0000ffff));
                                                    } else {
                                                        shape.shapeFill.foreColor = (ShapeData.foreColor == 0) ? Color.Black :
                                                            Color.FromArgb((int)ShapeData.foreColor & 0xFF, ((int)ShapeData.foreColor & 0xFF00) >> 8, ((int)ShapeData.foreColor & 0xFF0000) >> 16);
                                                    }

                                                    if ((ShapeData.backColor & 0x01000000) != 0) {
                                                        shape.shapeFill.backColor = GetPalette((short)(ShapeData.backColor & 0x0000ffff));
                                                    } else {
                                                        shape.shapeFill.backColor = (ShapeData.backColor == 0) ? Color.Black :
                                                            Color.FromArgb((int)ShapeData.backColor & 0xFF, ((int)ShapeData.backColor & 0xFF00) >> 8, ((int)ShapeData.backColor & 0xFF0000) >> 16);
                                                    }
                                                    break;
                                                case FillType.Texture:
                                                    // Texture fills carry textureNo + 1 from bit 14 up.
                                                    // textureNo 0 adds 1 << 14 = 0x4000, so the texture
                                                    // bits are non-zero for every texture number from 0
                                                    // up.
                                                    shape.shapeFill.style |= (uint)(ShapeData.textureNo + 1) << 14;
                                                    break;
                                                case FillType.Picture:
                                                    // Picture fills pass non-palette gradient colours
                                                    // whole to Color.FromArgb(int). Unlike the other
                                                    // fills, the value's high byte therefore becomes
                                                    // alpha, and the bytes are read as alpha, red,
                                                    // green, blue.
                                                    if ((ShapeData.gradForeColor & 0x01000000) != 0) {
                                                        shape.shapeFill.foreColor = GetPalette((short)(ShapeData.gradForeColor & 0x0000ffff));
                                                    } else {
                                                        shape.shapeFill.foreColor = (ShapeData.gradForeColor == 0) ? Color.Black :
                                                            Color.FromArgb((int)ShapeData.gradForeColor);
                                                    }
                                                    if ((ShapeData.gradBackColor & 0x01000000) != 0) {
                                                        shape.shapeFill.backColor = GetPalette((short)(ShapeData.gradBackColor & 0x0000ffff));
                                                    } else {
                                                        shape.shapeFill.backColor = (ShapeData.gradBackColor == 0) ? Color.Black :
                                                            Color.FromArgb((int)ShapeData.gradBackColor);
                                                    }
                                                    // colorType goes into bit 3 and up, and gradation
                                                    // into bit 5 and up. Because << binds more loosely
                                                    // than -, the next line builds a colour whose alpha
                                                    // byte is fixedType - 135 and whose RGB is 0; for
                                                    // example, fixedType 200 gives alpha 65.
                                                    shape.shapeFill.style |= (uint)(ShapeData.colorType << 3);
                                                    shape.shapeFill.style |= (uint)(ShapeData.gradation << 5);
                                                    if (ShapeData.colorType == 3)
                                                        shape.shapeFill.backColor = Color.FromArgb(ShapeData.fixedType - 135 << 24);
                                                    // variation is compared as uint, so a stored -50
                                                    // matches 0xFFFFFFCE. The value 50 adds 0x300000,
                                                    // -50 adds 0x200000, 100 leaves the style as it is,
                                                    // and any other value adds 0x100000.
                                                    switch ((uint)ShapeData.variation) {
                                                        case 0x64:
                                                            shape.shapeFill.style |=
                                                                shape.shapeFill.style;

                                                            break;
                                                        case 0x32:
                                                            shape.shapeFill.style |=
                                                                0x300000;
                                                            break;
                                                        case 0xFFFFFFCE:
                                                            shape.shapeFill.style |=
                                                                0x200000;
                                                            break;
                                                        default:
                                                            shape.shapeFill.style |=
                                                                0x100000;
                                                            break;
                                                    }
                                                    break;
                                                default:
                                                    break;
                                            }
                                        }
                                        // Text is read only when the text box has runs and
                                        // characters. Horizontal codes 1, 2, 3, 4 and 7 map to
                                        // left, center, right, justify and fill. Vertical codes
                                        // map the same way to top, center, bottom, justify and
                                        // distributed. Other codes leave the defaults.
                                        if (tx.textBox.cbRuns != 0 && tx.textBox.cch > 0) {
                                            shape.shapeText.margin = ShapeData.textMargin;
                                            /* 水平配置 */
                                            switch (tx.textBox.alcH) {
                                                case 1:
                                                    shape.shapeText.alcH = (int)ALIGNMENT.LEFT;
                                                    break;
                                                case 2:
                                                    shape.shapeText.alcH = (int)ALIGNMENT.CENTER;
                                                    break;
                                                case 3:
                                                    shape.shapeText.alcH = (int)ALIGNMENT.RIGHT;
                                                    break;
                                                case 4:
                                                    shape.shapeText.alcH = (int)ALIGNMENT.JUSTIFY;
                                                    break;
                                                case 7:
                                                    shape.shapeText.alcH = (int)ALIGNMENT.FILL;
                                                    break;
                                            }
                                            /* 垂直配置 */
                                            switch (tx.textBox.alcV) {
                                                case 1:
                                                    shape.shapeText.alcV = (int)VALIGNMENT.TOP;
                                                    break;
                                                case 2:
                                                    shape.shapeText.alcV = (int)VALIGNMENT.CENTER;
                                                    break;
                                                case 3:
                                                    shape.shapeText.alcV = (int)VALIGNMENT.BOTTOM;
                                                    break;
                                                case 4:
                                                    shape.shapeText.alcV = (int)VALIGNMENT.JUSTIFY;
                                                    break;
                                                case 7:
                                                    shape.shapeText.alcV = (int)VALIGNMENT.DISTRIBUTED;
                                                    break;
                                            }
                                            // Rotation codes 0 to 3 become alcO97 values 0, 255,
                                            // 90 and 180.
                                            switch (tx.textBox.rot) {
                                                case 0:
                                                    shape.shapeText.alcO97 = 0;
                                                    break;
                                                case 1:
                                                    shape.shapeText.alcO97 = 255;
                                                    break;
                                                case 2:
                                                    shape.shapeText.alcO97 = 90;
                                                    break;
                                                case 3:
                                                    shape.shapeText.alcO97 = 180;
                                                    break;
                                            }
                                            /* スペースの自動調整 */
                                            shape.shapeText.space = tx.textBox.isSpace ? (byte)1 : (byte)0;

                                            int pos = 0;
                                            string work = tx.textData.s;
                                            // A text the core recognises as a keyword is not
                                            // stored as runs unless the insert mode is ExcelRef;
                                            // otherwise the shape keeps only its alignment
                                            // settings.
                                            if (!xlsCore.IsKeyword(work) ||
                                                xlsCore.VarInsertMode == VarInsertMode.ExcelRef) {
                                                List<TextInfo> textList = new List<TextInfo>();
                                                // tx.textData.first holds run start offsets, and the
                                                // last of the cbRuns entries only marks the end, so
                                                // cbRuns - 1 runs are built. Each run's length is
                                                // the next start minus its own: for "AB CD" with
                                                // first {0, 2, 5} and cbRuns 3, run 0 is "AB" and
                                                // run 1 is " CD". A run is skipped, and pos does not
                                                // advance, when the next start is 0. Fonts are
                                                // looked up in vd.fontInfo by fntNo, so fonts must
                                                // already be loaded.
                                                for (n = 0; n < tx.textBox.cbRuns - 1; n++) {
                                                    TextInfo textRun = new TextInfo();
                                                    textRun.type = 0;
                                                    FontInfo fontInfo = vd.fontInfo[tx.textData.fntNo[n]];
                                                    textRun.fontName = fontInfo.fontName;
                                                    textRun.fontPoint = fontInfo.fontPoint;
                                                    textRun.fontColor = fontInfo.fontColor;
                                                    textRun.fontStyle = fontInfo.fontStyle;
                                                    textRun.fontULine = fontInfo.fontULine;
                                                    textRun.isEmpty = true;

                                                    if (tx.textData.first[n + 1] > 0) {
                                                        int len = tx.textData.first[n + 1] - tx.textData.first[n];
                                                        textRun.text = work.Substring(pos, len);
                                                        pos += len;
                                                        textList.Add(textRun);
                                                    }
                                                }
                                                // The runs go at the end of the work stream, and
                                                // shapeText.pos keeps that offset so the preview can
                                                // find them later.
                                                shape.shapeText.pos = Seek(0, SeekOrigin.End);
                                                TextInfo[] textInfo = new TextInfo[textList.Count];
                                                textInfo = textList.ToArray();
                                                WriteTextInfo(textInfo);
                                            }
                                        }
                                        // Only non-OLE pictures get image data, fetched by blip
                                        // number.
                                        if (type == (int)FigureType.Picture && !ShapeData.isOle) {
                                            shape.image = xlsCore.GetImageData(ShapeData.blipNo);
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
            }

            //UserPaper
            short headerOrg = 0;
            short footerOrg = 0;
            xlsCore.GetPageMode2(ref vd.paperKind, ref vd.scale,
                                 ref vd.orientation, ref vd.resolution);
            // GetPaperSize fills the height before the width.
            xlsCore.GetPaperSize(ref vd.paperHeightOrg, ref vd.paperWidthOrg, ref vd.paperName);
            // Paper kind numbers above Tools.MaxPaper are marked as user paper before
            // SetPaperSizeCommon resolves the size.
            if (vd.paperKind > Tools.MaxPaper) {
                vd.userPaper = true;
            }
            SetPaperSizeCommon(vd);
            xlsCore.GetMargin(ref vd.marginOrg, ref headerOrg, ref footerOrg);
            // Header and footer margins are stored multiplied by 10 (5 becomes 50); marginOrg is
            // taken as returned.
            vd.headerOrg = (int)headerOrg * 10;
            vd.footerOrg = (int)footerOrg * 10;

            // The shape extents found above seed maxX and maxY, so the returned range covers both
            // cells and shapes. XlsGetData also allocates widthOrg and heightOrg at that size.
            Point pt2 = XlsGetData(xlsCore, vd, maxX, maxY, true);

            xlsCore.GetColWidth(-1);
            for (i = 0; i < pt2.X; i++) {
                vd.widthOrg[i] = xlsCore.GetColWidth(i);
            }

            xlsCore.GetRowHeight(-1);
            // heightOrg was used inside XlsGetData as a scratch array marking covered rows. This
            // loop overwrites every entry with the row height times 100, truncated, so 12.75
            // becomes 1275.
            for (i = 0; i < pt2.Y; i++) {
                vd.heightOrg[i] = (int)(xlsCore.GetRowHeight(i) * 100);
            }

            // The break buffers hold count + 1 entries and all of them are added, so breakV and
            // breakH end up one longer than the reported counts.
            int vBreakCount = 0;
            int hBreakCount = 0;
            xlsCore.GetBreakCount(
                        ref vBreakCount,
                        ref hBreakCount);
            if (vBreakCount != 0) {
                int[] tmpWork = new int[vBreakCount + 1];
                xlsCore.GetVBreak(tmpWork, vBreakCount + 1);
                for (i = 0; i < vBreakCount + 1; i++) {
                    vd.breakV.Add(tmpWork[i]);
                }

            }
            if (hBreakCount != 0) {
                int[] tmpWork = new int[hBreakCount + 1];
                xlsCore.GetHBreak(tmpWork, hBreakCount + 1);
                for (i = 0; i < hBreakCount + 1; i++) {
                    vd.breakH.Add(tmpWork[i]);
                }

            }
            // Print order, centering and print areas are read last and do not depend on the cell
            // data.
            xlsCore.GetSheetMode(ref vd.order, ref vd.center);
            vd.printAreas = xlsCore.GetPrintArea();
            return;
        }

        /// <summary>
        /// Xlsx counterpart of XlsReadItem, with the same order of reads and the same ViewData
        /// fields. Differences: font colour 0 is kept; shapes are typed with GetShapeType and read
        /// by index; only shapes that print with the sheet are kept; charts do not widen the range;
        /// colours have no palette-index form; text boxes are read row by row and run by run;
        /// column widths and row heights come in one call each.
        /// </summary>
        public void XlsxReadItem(Xlsx.XlsxCore xlsxCore, ViewData vd) {
            int i = 0, maxX = 0, maxY = 0;

            if (vd.sheetNo != -1) {
                xlsxCore.SheetNo = vd.sheetNo;
            } else {
                xlsxCore.SheetNo = vd.sheetNo = xlsxCore.SheetNo2(vd.sheetName);
            }
            vd.isVisible = xlsxCore.IsVisibleSheet;
            vd.isDspZeros = xlsxCore.IsDspZeros;
            // For Xlsx the palette comes from GetColorPalette; whichever sheet is read first, Xls
            // or Xlsx, fixes the palette for the whole document.
            if (colorPalettes == null) {
                colorPalettes = xlsxCore.GetColorPalette();
            }
            //defFont
            xlsxCore.GetFont(0, ref vd.defFontName, ref vd.defFontPoint,
                ref vd.defFontColor, ref vd.defFontStyle, ref vd.defFontULine);
            vd.dataCount = 0;

            /* ヘッダフッタ */
            string headerWorkString = "";
            string footerWorkString = "";

            // GetHeaderFooter2 is used here, and the Xls reader's &L, &C, &R prefix rule is
            // applied by string concatenation.
            xlsxCore.GetHeaderFooter2(ref headerWorkString, ref footerWorkString);
            if (headerWorkString.IndexOf("&L") != 0 &&
                headerWorkString.IndexOf("&C") != 0 &&
                headerWorkString.IndexOf("&R") != 0) {
                vd.headerString = "&C";
                vd.headerString = vd.headerString + headerWorkString;
            } else {
                vd.headerString = headerWorkString;
            }
            if (footerWorkString.IndexOf("&L") != 0 &&
                footerWorkString.IndexOf("&C") != 0 &&
                footerWorkString.IndexOf("&R") != 0) {
                vd.footerString = "&C";
                vd.footerString = vd.footerString + footerWorkString;
            } else {
                vd.footerString = footerWorkString;
            }

            /*
            / ワークシート属性情報、フォント情報を作業用領域に読み取ります。
            */
            int xfMaxCount = 0;
            int fmtMaxCount = 0;

            xlsxCore.GetAttrCount(ref vd.attrCount, ref xfMaxCount,
                ref vd.fontCount);

            // 書式データ取得
            CellAttrInfo pAtr = null;
            for (i = 0; i <= vd.attrCount; i++) {
                pAtr = new CellAttrInfo();
                xlsxCore.GetAttr(i, ref pAtr);
                vd.attrInfo.Add(pAtr);
                if (pAtr.ifmt > fmtMaxCount) {
                    fmtMaxCount = pAtr.ifmt;
                }
            }
            vd.formatArray = new string[fmtMaxCount + 1];
            for (i = 0; i <= fmtMaxCount; i++) {
                vd.formatArray[i] = xlsxCore.GetFormat(i);
            }

            // フォントデータ取得
            double fontPoint2 = 0d;
            int fontColor2 = 0;
            int fontStyle2 = 0;
            int fontULine2 = 0;
            string fontName2 = "";
            FontInfo pfon;
            for (i = 0; i <= vd.fontCount; i++) {
                xlsxCore.GetFont(i, ref fontName2, ref fontPoint2,
                    ref fontColor2, ref fontStyle2, ref fontULine2);

                pfon = new FontInfo();
                pfon.fontName = fontName2;
                pfon.fontPoint = fontPoint2;
                pfon.fontColor = fontColor2;
                pfon.fontStyle = fontStyle2;
                pfon.fontULine = fontULine2;
                vd.fontInfo.Add(pfon);

                fontULine2 = fontStyle2 = fontColor2 = 0;
            }

            // 図形(ComboBox,Button等は除く)
            int shapeCount = 0;
            int shapeCursor = 0;
            int shapeIndex2 = 0;
            int shapeType = 0;
            // shapeCursor is an in-out cursor for the core: it starts at the second value
            // GetShapeCount returns.
            xlsxCore.GetShapeCount(ref shapeCount, ref shapeCursor);
            JalvoRia.Xlsx.SHAPEDATA data = new JalvoRia.Xlsx.SHAPEDATA();
            JalvoRia.Xlsx.SHAPEPOSITION pos = new JalvoRia.Xlsx.SHAPEPOSITION();
            // テキスト
            JalvoRia.Xlsx.TEXTBOXINFO pTextBox = new JalvoRia.Xlsx.TEXTBOXINFO();
            JalvoRia.Xlsx.TEXTBOXDATA pTextBoxData = new JalvoRia.Xlsx.TEXTBOXDATA();

            // Every one of the shapeCount entries is typed, but only the filtered types have their
            // data fetched.
            for (i = 0; i < shapeCount; i++) {
                // shapeCursor's value before GetShapeType is the index of the shape
                // being typed, and GetShapeType moves it on, so shapeIndex2 must be taken first.
                shapeIndex2 = shapeCursor;
                xlsxCore.GetShapeType(ref shapeType, ref shapeCursor);
                switch (shapeType) {
                    case (int)FigureType.Group:
                    case (int)FigureType.Line:
                    case (int)FigureType.Rectangle:
                    case (int)FigureType.Oval:
                    case (int)FigureType.TextBox:
                    case (int)FigureType.Picture:
                    case (int)FigureType.AutoShape:
                        break;
                    default:
                        shapeType = -1;
                        break;
                }

                if (shapeType != -1) {
                    // Position and data are fetched only for types that passed the filter, using
                    // the index saved before the type call.
                    xlsxCore.GetShapeData(shapeIndex2, ref data, ref pos);
                    if (pos.sx >= 0 && pos.sy >= 0 &&
                        pos.ex >= 0 && pos.ey >= 0) {
                        if (pos.sx != 0 || pos.ex != 0 ||
                            pos.sxh != 0 || pos.exh != 0) {
                            if (pos.sy != 0 || pos.ey != 0 ||
                                pos.syv != 0 || pos.eyv != 0) {
                                // Comments and shapes not flagged to print with the sheet are
                                // dropped. Unlike in the Xls reader, group shapes are kept here.
                                if (shapeType != (int)FigureType.Comment &&
                                    data.fPrintsWithSheet) {

                                    // As in the Xls reader, the shape is added before the limit
                                    // check. flipH, flipV and drawType are extra fields that only
                                    // this reader sets.
                                    ShapeInfo shape = new ShapeInfo();
                                    vd.shapeInfo.Add(shape);
                                    vd.shapeCount++;

                                    shape.shapeType = data.shapeType;
                                    shape.angle = data.angle;
                                    shape.yellowPoint1 = data.yellowPoint1;
                                    shape.yellowPoint2 = data.yellowPoint2;
                                    shape.flipH = data.flipH;
                                    shape.flipV = data.flipV;
                                    shape.drawType = data.drawType;

                                    shape.rect = new Rectangle(pos.sx, pos.sy, pos.ex, pos.ey);
                                    shape.rectRelative = new Rectangle(pos.sxh, pos.syv, pos.exh, pos.eyv);

                                    if (this.limitCellPosition.X < 0 || pos.ex <= this.limitCellPosition.X) {
                                        if (this.limitCellPosition.Y < 0 || pos.ey <= this.limitCellPosition.Y) {
                                            if (maxX <= pos.sx) {
                                                maxX = pos.sx + 1;
                                            }
                                            if (maxY <= pos.sy) {
                                                maxY = pos.sy + 1;
                                            }
                                            if (maxX <= pos.ex) {
                                                maxX = pos.ex + 1;
                                            }
                                            if (maxY <= pos.ey) {
                                                maxY = pos.ey + 1;
                                            }

                                            // A lineColor of -1 means the shape has no line.
                                            if (data.lineColor != -1) {
                                                shape.shapeLine = new ShapeLine();
                                                shape.shapeLine.width = data.lineWidth;
                                                // Xlsx dash codes run 0 to 7 in a different order
                                                // from the Xls codes: here 4 is RoundDot and 5 is
                                                // Dash2, where the Xls reader uses 8 and 7.
                                                switch (data.lineDash) {
                                                    case 0:
                                                        shape.shapeLine.style |= (uint)LineType.Solid;
                                                        break;
                                                    case 1:
                                                        shape.shapeLine.style |= (uint)LineType.Dot;
                                                        break;
                                                    case 2:
                                                        shape.shapeLine.style |= (uint)LineType.Dash;
                                                        break;
                                                    case 3:
                                                        shape.shapeLine.style |= (uint)LineType.SquareDot;
                                                        break;
                                                    case 4:
                                                        shape.shapeLine.style |= (uint)LineType.RoundDot;
                                                        break;
                                                    case 5:
                                                        shape.shapeLine.style |= (uint)LineType.Dash2;
                                                        break;
                                                    case 6:
                                                        shape.shapeLine.style |= (uint)LineType.LongDash;
                                                        break;
                                                    case 7:
                                                        shape.shapeLine.style |= (uint)LineType.DashDot;
                                                        break;
                                                }

                                                switch (data.lineStyle) {
                                                    case 0:
                                                        shape.shapeLine.style |= (uint)LineType.Single;
                                                        break;
                                                    case 1:
                                                        shape.shapeLine.style |= (uint)LineType.Thin;
                                                        break;
                                                    case 2:
                                                        shape.shapeLine.style |= (uint)LineType.Thick;
                                                        break;
                                                    case 3:
                                                        shape.shapeLine.style |= (uint)LineType.Double;
                                                        break;
                                                    case 4:
                                                        shape.shapeLine.style |= (uint)LineType.ThickThin;
                                                        break;
                                                }

                                                // The line colour is always read as red in the low
                                                // byte, then green, then blue, with 0 meaning black;
                                                // there is no palette form here.
                                                shape.shapeLine.foreColor = (data.lineColor == 0) ? Color.Black :
                                                    Color.FromArgb((int)data.lineColor & 0xFF, ((int)data.lineColor & 0xFF00) >> 8, ((int)data.lineColor & 0xFF0000) >> 16);
                                                shape.shapeLine.arrowStyleS = (byte)data.arrowStyleS;
                                                shape.shapeLine.arrowStyleE = (byte)data.arrowStyleE;

                                                switch (data.arrowSizeS) {
                                                    case 0:
                                                        shape.shapeLine.arrowSizeS = (int)SizeDetermine.SMALL_AND_THIN;
                                                        break;
                                                    case 1:
                                                        shape.shapeLine.arrowSizeS = (int)SizeDetermine.SMALL_AND_MIDDLE;
                                                        break;
                                                    case 2:
                                                        shape.shapeLine.arrowSizeS = (int)SizeDetermine.SMALL_AND_WIDE;
                                                        break;
                                                    case 3:
                                                        shape.shapeLine.arrowSizeS = (int)SizeDetermine.MIDDLE_AND_THIN;
                                                        break;
                                                    case 4:
                                                        shape.shapeLine.arrowSizeS = (int)SizeDetermine.MIDDLE_AND_MIDDLE;
                                                        break;
                                                    case 5:
                                                        shape.shapeLine.arrowSizeS = (int)SizeDetermine.MIDDLE_AND_WIDE;
                                                        break;
                                                    case 6:
                                                        shape.shapeLine.arrowSizeS = (int)SizeDetermine.LARGE_AND_THIN;
                                                        break;
                                                    case 7:
                                                        shape.shapeLine.arrowSizeS = (int)SizeDetermine.LARGE_AND_MIDDLE;
                                                        break;
                                                    case 8:
                                                        shape.shapeLine.arrowSizeS = (int)SizeDetermine.LARGE_AND_WIDE;
                                                        break;
                                                }
                                                switch (data.arrowSizeE) {
                                                    case 0:
                                                        shape.shapeLine.arrowSizeE = (int)SizeDetermine.SMALL_AND_THIN;
                                                        break;
                                                    case 1:
                                                        shape.shapeLine.arrowSizeE = (int)SizeDetermine.SMALL_AND_MIDDLE;
                                                        break;
                                                    case 2:
                                                        shape.shapeLine.arrowSizeE = (int)SizeDetermine.SMALL_AND_WIDE;
                                                        break;
                                                    case 3:
                                                        shape.shapeLine.arrowSizeE = (int)SizeDetermine.MIDDLE_AND_THIN;
                                                        break;
                                                    case 4:
                                                        shape.shapeLine.arrowSizeE = (int)SizeDetermine.MIDDLE_AND_MIDDLE;
                                                        break;
                                                    case 5:
                                                        shape.shapeLine.arrowSizeE = (int)SizeDetermine.MIDDLE_AND_WIDE;
                                                        break;
                                                    case 6:
                                                        shape.shapeLine.arrowSizeE = (int)SizeDetermine.LARGE_AND_THIN;
                                                        break;
                                                    case 7:
                                                        shape.shapeLine.arrowSizeE = (int)SizeDetermine.LARGE_AND_MIDDLE;
                                                        break;
                                                    case 8:
                                                        shape.shapeLine.arrowSizeE = (int)SizeDetermine.LARGE_AND_WIDE;
                                                        break;
                                                }
                                            }

                                            // Only solid and gradient fills get a colour in this
                                            // reader; pattern, texture and picture fills keep just
                                            // their style value.
                                            if (!data.isNoFill) {
                                                if (data.isHalfCls) {
                                                    shape.shapeFill.style = (uint)FillType.Gradient;
                                                } else {
                                                    shape.shapeFill.style = (uint)data.fillEffect;
                                                }

                                                switch ((FillType)(int)shape.shapeFill.style) {
                                                    case FillType.Solid:
                                                    case FillType.Gradient:
                                                        shape.shapeFill.foreColor = (data.fillColor == 0) ? Color.Black :
                                                            Color.FromArgb((int)data.fillColor & 0xFF, ((int)data.fillColor & 0xFF00) >> 8, ((int)data.fillColor & 0xFF0000) >> 16);
                                                        break;
                                                    default:
                                                        break;
                                                }
                                            }

                                            // The alignment fields are zeroed because the
                                            // structure is reused across shapes. A text box whose
                                            // info does not set them then falls through both
                                            // alignment switches.
                                            pTextBox.alcH = pTextBox.alcV = 0;
                                            // A false result means the shape has no text box. The
                                            // Xlsx alignment codes differ from the Xls ones:
                                            // horizontal 1 is center, 5 is left and 6 is right.
                                            // Rotation codes 1 and 7 give 255, 2 gives 0, 4 gives
                                            // 180 and 5 gives 90.
                                            if (xlsxCore.GetTextBoxInfo(shapeIndex2, ref pTextBox)) {
                                                shape.shapeText.margin = data.textMargin;
                                                /* 水平配置 */
                                                switch (pTextBox.alcH) {
                                                    case 1:
                                                        shape.shapeText.alcH = (int)ALIGNMENT.CENTER;
                                                        break;
                                                    case 5:
                                                        shape.shapeText.alcH = (int)ALIGNMENT.LEFT;
                                                        break;
                                                    case 6:
                                                        shape.shapeText.alcH = (int)ALIGNMENT.RIGHT;
                                                        break;
                                                }
                                                /* 垂直配置 */
                                                switch (pTextBox.alcV) {
                                                    case 1:
                                                        shape.shapeText.alcV = (int)VALIGNMENT.TOP;
                                                        break;
                                                    case 2:
                                                        shape.shapeText.alcV = (int)VALIGNMENT.CENTER;
                                                        break;
                                                    case 3:
                                                        shape.shapeText.alcV = (int)VALIGNMENT.BOTTOM;
                                                        break;
                                                }
                                                switch (pTextBox.rot) {
                                                    case 1:
                                                        shape.shapeText.alcO97 = 255;
                                                        break;
                                                    case 2:
                                                        shape.shapeText.alcO97 = 0;
                                                        break;
                                                    case 4:
                                                        shape.shapeText.alcO97 = 180;
                                                        break;
                                                    case 5:
                                                        shape.shapeText.alcO97 = 90;
                                                        break;
                                                    case 7:
                                                        shape.shapeText.alcO97 = 255;
                                                        break;
                                                }
                                                /* スペースの自動調整 */
                                                shape.shapeText.space = 0;

                                                int pos3 = 0;
                                                int row, col;
                                                List<TextInfo> textList = new List<TextInfo>();
                                                // The text box is a grid of rows, each with col[row]
                                                // runs. A row with no runs becomes a single
                                                // line-feed run, and the last run of every row
                                                // except the final one gets a line feed appended.
                                                // Example: rows with runs a b, none, and c give the
                                                // text a, then b plus a line feed, then a lone line
                                                // feed, then c.
                                                for (row = 0; row < pTextBox.row; row++) {
                                                    if (pTextBox.col[row] == 0) {
                                                        TextInfo textRun = new TextInfo();
                                                        textRun.type = 0;
                                                        // pTextBoxData holds the last run fetched, possibly
                                                        // from an earlier shape. An empty row falls back to
                                                        // the fixed default font and 11 points only when
                                                        // that name is null or that point size is 0.
                                                        textRun.fontName = pTextBoxData.fontName != null ? pTextBoxData.fontName : "ＭＳ Ｐゴシック";
                                                        textRun.fontPoint = pTextBoxData.fontPoint != 0 ? pTextBoxData.fontPoint : 11;
                                                        textRun.fontColor = pTextBoxData.fontColor;
                                                        textRun.textColor = Color.FromArgb(textRun.fontColor & 0xFF, ((int)textRun.fontColor & 0xFF00) >> 8, ((int)textRun.fontColor & 0xFF0000) >> 16);
                                                        textRun.fontStyle = pTextBoxData.fontStyle;
                                                        textRun.fontULine = pTextBoxData.fontULine;
                                                        textRun.text = "\n";
                                                        pos3 += textRun.text.Length;
                                                        textList.Add(textRun);
                                                    } else {
                                                        for (col = 0; col < pTextBox.col[row]; col++) {
                                                            // Style, underline and text are reset before each
                                                            // fetch, so a run the core leaves partly unset does
                                                            // not inherit them. Font name, point and colour are
                                                            // not reset and can carry over from the previous
                                                            // run.
                                                            pTextBoxData.fontStyle = pTextBoxData.fontULine = 0;
                                                            pTextBoxData.text = "";
                                                            xlsxCore.GetTextBoxData(shapeIndex2, row, col, ref pTextBoxData);

                                                            TextInfo textRun = new TextInfo();
                                                            textRun.type = 0;
                                                            textRun.fontName = pTextBoxData.fontName;
                                                            textRun.fontPoint = pTextBoxData.fontPoint;
                                                            textRun.fontColor = pTextBoxData.fontColor;
                                                            textRun.textColor = Color.FromArgb(textRun.fontColor & 0xFF, ((int)textRun.fontColor & 0xFF00) >> 8, ((int)textRun.fontColor & 0xFF0000) >> 16);
                                                            textRun.fontStyle = pTextBoxData.fontStyle;
                                                            textRun.fontULine = pTextBoxData.fontULine;
                                                            textRun.text = pTextBoxData.text;
                                                            if (row < pTextBox.row - 1 && col == pTextBox.col[row] - 1) {
                                                                textRun.text = textRun.text + "\n";
                                                                pos3++;
                                                            }
                                                            pos3 += pTextBoxData.text.Length;
                                                            textList.Add(textRun);
                                                        }
                                                    }
                                                }
                                                // A text box whose rows produce no runs writes
                                                // nothing, and shapeText.pos keeps its default.
                                                if (textList.Count != 0) {
                                                    shape.shapeText.pos = Seek(0, SeekOrigin.End);
                                                    TextInfo[] textInfo = new TextInfo[textList.Count];
                                                    textInfo = textList.ToArray();
                                                    WriteTextInfo(textInfo);
                                                }
                                            }
                                            // Images come ready in the shape data; imageType
                                            // records whether the image is a metafile or a bitmap.
                                            if (data.isImage) {
                                                shape.image = data.image;
                                                if (data.bMetafile) {
                                                    shape.imageType = typeof(Metafile);
                                                } else {
                                                    shape.imageType = typeof(Bitmap);
                                                }
                                            }
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
            }

            //UserPaper
            short headerOrg = 0;
            short footerOrg = 0;
            // Paper and margins are handled exactly as in XlsReadItem, including the header and
            // footer margins multiplied by 10.
            xlsxCore.GetPageMode2(ref vd.paperKind, ref vd.scale,
                                 ref vd.orientation, ref vd.resolution);
            xlsxCore.GetPaperSize(ref vd.paperHeightOrg, ref vd.paperWidthOrg, ref vd.paperName);
            if (vd.paperKind > Tools.MaxPaper) {
                vd.userPaper = true;
            }
            SetPaperSizeCommon(vd);
            xlsxCore.GetMargin(ref vd.marginOrg, ref headerOrg, ref footerOrg);
            vd.headerOrg = (int)headerOrg * 10;
            vd.footerOrg = (int)footerOrg * 10;

            Point pt2 = XlsxGetData(xlsxCore, vd, maxX, maxY);

            // GetColWidthEx takes widthOrg by ref and fills it for pt2.X columns. GetRowHeightEx
            // fills heightOrg for pt2.Y rows, overwriting the scratch marks XlsxGetData left
            // there.
            xlsxCore.GetColWidthEx(ref vd.widthOrg, pt2.X);
            xlsxCore.GetRowHeightEx(vd.heightOrg, pt2.Y);

            int vBreakCount = 0;
            int hBreakCount = 0;
            xlsxCore.GetBreakCount(
                        ref vBreakCount,
                        ref hBreakCount);
            if (vBreakCount != 0) {
                int[] tmpWork = new int[vBreakCount + 1];
                xlsxCore.GetVBreak(tmpWork, vBreakCount + 1);
                for (i = 0; i < vBreakCount + 1; i++) {
                    vd.breakV.Add(tmpWork[i]);
                }
            }
            if (hBreakCount != 0) {
                int[] tmpWork = new int[hBreakCount + 1];
                xlsxCore.GetHBreak(tmpWork, hBreakCount + 1);
                for (i = 0; i < hBreakCount + 1; i++) {
                    vd.breakH.Add(tmpWork[i]);
                }
            }
            xlsxCore.GetSheetMode(ref vd.order, ref vd.center);
            vd.printAreas = xlsxCore.GetPrintArea();
            return;
        }

        /// <summary>
        /// Resolves a palette index to a colour. With no palette loaded yet,
        /// Tools.GetDefaultPalette decides. Otherwise 65 is white, any index outside 0..63
        /// (including 64 and negatives such as -1 from (short)0xFFFF) is black, and 0..63 index the
        /// loaded palette. The check for 65 comes first, so it is not caught by the range test.
        /// </summary>
        public Color GetPalette(int index) {
            if (this.colorPalettes == null) {
                return Tools.GetDefaultPalette(index);
            }

            if (index == 65) {
                return Color.White;
            }

            if (index < 0 || index >= 64) {
                return Color.Black;
            }

            return this.colorPalettes[index];
        }

        /// <summary>
        /// Resolves vd.paperInfo from the paper kind and the file's own width and height, in three
        /// cases. A zero width or height means the size is unknown, and the ExTools table size for
        /// the kind is used. For a standard kind other than A4, the table size is used unless the
        /// table gives 2100 by 2970, in which case the file's size stays. For standard A4 in
        /// orientation 0, a file size that matches the table size with sides swapped is swapped
        /// back.
        /// </summary>
        private void SetPaperSizeCommon(ViewData vd) {
            if (vd.paperInfo == null) {
                vd.paperInfo = new PaperInfo();
            }

            vd.paperInfo.Kind = vd.paperKind;
            vd.paperInfo.PaperName = vd.paperName;
            vd.paperInfo.Width = (int)vd.paperWidthOrg;
            vd.paperInfo.Height = (int)vd.paperHeightOrg;

            if (vd.paperWidthOrg == 0 || vd.paperHeightOrg == 0) {
                // 0の場合はサイズが不明なので、サイズを取得しに行く
                int paperKind = vd.paperKind;
                Size size = ExTools.GetPaperSize(paperKind);
                vd.paperInfo.Width = size.Width;
                vd.paperInfo.Height = size.Height;
                return;
            }

            if (!vd.userPaper && vd.paperKind != (short)System.Drawing.Printing.PaperKind.A4) {
                int paperKind = vd.paperKind;
                Size size = ExTools.GetPaperSize(paperKind);
                if (size.Height != 2970 || size.Width != 2100) {
                    vd.paperInfo.Width = size.Width;
                    vd.paperInfo.Height = size.Height;
                    return;
                }
            } else if (!vd.userPaper && vd.orientation == 0) {
                int paperKind = vd.paperKind;
                Size size = ExTools.GetPaperSize(paperKind);
                // Each side may differ by up to 10. Example: table 2100 by 2970 and a file with
                // width 2970 and height 2100 give both differences 0, so paperInfo becomes 2100
                // wide and 2970 high. A file already 2100 by 2970 fails the test and is kept.
                if (Math.Abs(size.Width - vd.paperHeightOrg) <= 10 &&
                    Math.Abs(size.Height - vd.paperWidthOrg) <= 10) {
                    int width = vd.paperWidthOrg;
                    vd.paperInfo.Width = vd.paperHeightOrg;
                    vd.paperInfo.Height = width;
                }
            }
        }

        /// <summary>
        /// Reloads only the cell records of viewDataArray[index] from the report file at the same
        /// index, for a view built earlier by XlsReadItem; an index past the report list returns
        /// quietly. Attributes and fonts are re-read only when their counts differ from the view's.
        /// XlsGetData then runs with -1, -1, which stops it after the cell loop, so conditional
        /// formats, hyperlinks, widthOrg, heightOrg and the column filler records of the first read
        /// are not rebuilt. The view's earlier records stay in the work stream, and the new ones
        /// are appended after them.
        /// </summary>
        private void XlsReadData(int index) {
            if (index >= this.reportInfoArray.Count) {
                return;
            }
            ReportInfo reportInfo = this.reportInfoArray[index];
            ViewData vd = this.viewDataArray[index];
            Xls.XlsCore XlsCore = new Xls.XlsCore(800912677);
            // ReadBook, not OpenBook, is used for the report file, and the sheet is found again by
            // the name saved in the view.
            XlsCore.ReadBook(reportInfo.fileName);
            XlsCore.SheetNo = XlsCore.SheetNo2(vd.sheetName);
            vd.cellData.Clear();

            vd.dataCount = 0;

            /* 属性情報とフォント情報のセットのみ実行 */
            int xfMaxCount = 0;
            int fmtMaxCount = 0;
            int attrCount = 0;
            int fontCount = 0;

            XlsCore.GetAttrCount(ref attrCount, ref xfMaxCount, ref fontCount);
            // XlsGetData appends one attribute entry and increments vd.attrCount for each merged
            // anchor it keeps. After a first read of a sheet with merged cells the counts
            // therefore differ, and the whole attribute list is reloaded, dropping those appended
            // entries before new ones are added.
            if (vd.attrCount != attrCount || vd.fontCount != fontCount) {
                vd.attrInfo.Clear();
                vd.attrCount = attrCount;
                CellAttrInfo pAtr = null;
                for (int i = 0; i <= vd.attrCount; i++) {
                    pAtr = new CellAttrInfo();
                    XlsCore.GetAttr(i, ref pAtr);
                    vd.attrInfo.Add(pAtr);
                    if (pAtr.ifmt > fmtMaxCount) {
                        fmtMaxCount = pAtr.ifmt;
                    }
                }

                vd.fontInfo.Clear();
                vd.fontCount = fontCount;
                double fontPoint2 = 0d;
                int fontColor2 = 0;
                int fontStyle2 = 0;
                int fontULine2 = 0;
                string fontName2 = "";

                for (int i = 0; i <= vd.fontCount; i++) {
                    XlsCore.GetFont(i, ref fontName2, ref fontPoint2,
                        ref fontColor2, ref fontStyle2, ref fontULine2);
                    if (fontColor2 == 0) {
                        fontColor2 = 64;
                    }

                    FontInfo pFont = new FontInfo();
                    pFont.fontName = fontName2;
                    pFont.fontPoint = fontPoint2;
                    pFont.fontColor = fontColor2;
                    pFont.fontStyle = fontStyle2;
                    pFont.fontULine = fontULine2;
                    vd.fontInfo.Add(pFont);

                    fontULine2 = fontStyle2 = fontColor2 = 0;
                }
            }

            XlsGetData(XlsCore, vd, -1, -1, false);
            // Closes with CloseBook(true) here, where the SetViewData reads use false; isReload is
            // then set on the report entry.
            XlsCore.CloseBook(true);
            reportInfo.isReload = true;
        }

        // 読み込みデータ
        private Point XlsGetData(Xls.XlsCore xlsCore, ViewData vd, int maxX, int maxY, bool mode) {
            // Turns every cell the core returns into a CellData plus a work-stream record, and
            // returns the used range as (maxX, maxY), both exclusive. maxX and maxY come in from
            // the shape scan; -1, -1 marks a reload, which returns (-1, -1) right after the cell
            // loop. mode is passed straight to GetReadBin. The order of the parts matters:
            // formulas are solved before cells are formatted, border copies for merged ranges only
            // work when the anchor cell was read earlier, and the filler pass needs the final
            // range.
            int i, j, k;
            int max_X;
            int max_Y;
            int max_X2, max_Y2;
            int aX, width, high;
            int attrNo;
            int align;
            int readIndex = 0;
            bool first = true;

            double numData;
            string cellString, formatString, cellFormula;
            string s;
            bool bcrlfwarp;
            ExecuteFormula.CellValue cellValue = null;
            XlsValueReader valueReader = new XlsValueReader();
            valueReader.xlsCore = xlsCore;
            Rectangle[] AnyRect;

            // xBool is fixed on entry; maxX and maxY still change in the loop even in reload mode.
            bool xBool = (maxX == -1 && maxY == -1);
            // count is the number of merged ranges and bounds every scan of mergeRectArray. Each
            // range holds first column, first row, last column and last row in X, Y, Width and
            // Height.
            int count = xlsCore.GetMergeCellCount();
            vd.mergeRectArray = xlsCore.GetMergeCellScope();
            Rectangle[] mergeRectArray = vd.mergeRectArray;

            // Range names are sorted longest first, so a longer name such as TotalTax is replaced
            // before a shorter name such as Total that is part of it.
            string[] rangeNames = xlsCore.RangeNames();
            if (rangeNames != null) {
                vd.nameArray = new List<string>(rangeNames);
                vd.nameArray.Sort(new NameComparer());
            }
            // This evaluator only validates: each kept formula is parsed, and pCell.isValidFormula
            // is set when ErrorNo is 0.
            ExecuteFormula ExecuteFormula = new ExecuteFormula();
            ExecuteFormula.ValidateMode = true;

            CellPosition cellPosition;
            valueReader.formulaValues = null;
            // Pre-pass: read every cell once just to collect formulas, with range names replaced,
            // then solve them all with CalcateFormula. The results land in
            // valueReader.formulaValues keyed by (column, row), which the main pass and the
            // conditional formats read.
            if (this.applyFormula == true && this.excelMode == false) {
                XlsFormulaReader reader = new XlsFormulaReader();
                reader.valueReader = valueReader;
                valueReader.formulaValues = new Dictionary<Point, object>();
                reader.formulaStrings = new List<CellPosition>();
                while (true) {
                    cellFormula = formatString = cellString = s = "";
                    max_X = max_Y = max_X2 = max_Y2 = attrNo = width = high = 0;
                    numData = 0;
                    bool readOk;
                    readOk = xlsCore.GetReadBin(ref max_X, ref max_Y, ref attrNo, ref s, ref width,
                                                ref numData, ref high, ref cellFormula, readIndex, ref readIndex, first, mode);
                    first = false;
                    if (readOk == false) {
                        break;
                    }

                    if (string.IsNullOrEmpty(cellFormula) == false) {
                        if (vd.nameArray != null) {
                            foreach (string nameString in vd.nameArray) {
                                if (!string.IsNullOrEmpty(nameString) &&
                                    cellFormula.Contains(nameString)) {
                                    AnyRect = xlsCore.NameRangePos(nameString);
                                    cellFormula = this.ReplaceCellName(cellFormula, nameString, AnyRect);
                                }
                            }
                        }

                        cellPosition = new CellPosition(cellFormula, max_X, max_Y, max_X, max_Y);
                        reader.formulaStrings.Add(cellPosition);
                    }
                }
                reader.currentSheetName = xlsCore.SheetName;
                reader.currentSheetNo = xlsCore.SheetNo2(reader.currentSheetName);
                // The reader's delegate answers cell lookups while formulas are solved. It shares
                // reader.formulaStrings with CalcateFormula, which removes solved entries from
                // that same list.
                this.CalcateFormula(reader.formulaStrings, valueReader.formulaValues, new ExecuteFormula.CellValue(reader.FormulaStringDataReader));
            }

            first = true;

            while (true) {
                align = -1;
                cellFormula = formatString = cellString = s = "";
                max_X = max_Y = max_X2 = max_Y2 = attrNo = width = high = 0;
                numData = 0;
                bool readOk = xlsCore.GetReadBin(ref max_X, ref max_Y, ref attrNo,
                    ref s, ref width, ref numData, ref high, ref cellFormula, readIndex, ref readIndex, first, mode);
                if (readOk == false) {
                    break;
                }

                // Computed results override the stored cell. A bool becomes the string TRUE or
                // FALSE, a string stays a string, an int goes into high and a double into numData,
                // each with the matching DataType in width. For example, a formula giving 0.25
                // sets width DOUBLE and numData 0.25. A result of any other type leaves the cell
                // as read.
                if (this.applyFormula == true && this.excelMode == false) {
                    Point pt1 = new Point(max_X, max_Y);
                    if (valueReader.formulaValues.ContainsKey(pt1)) {
                        object formulaValue = valueReader.formulaValues[pt1];
                        if (formulaValue.GetType() == typeof(bool)) {
                            if ((bool)formulaValue) {
                                s = "TRUE";
                            } else {
                                s = "FALSE";
                            }
                            width = (int)DataType.STRING;
                            numData = 0;
                            high = 0;
                        } else if (formulaValue.GetType() == typeof(string)) {
                            s = formulaValue.ToString();
                            width = (int)DataType.STRING;
                            numData = 0;
                            high = 0;
                        } else if (formulaValue.GetType() == typeof(int)) {
                            s = "";
                            width = (int)DataType.INT;
                            numData = 0;
                            high = System.Convert.ToInt32(formulaValue);
                        } else if (formulaValue.GetType() == typeof(double)) {
                            s = "";
                            width = (int)DataType.DOUBLE;
                            numData = System.Convert.ToDouble(formulaValue);
                            high = 0;
                        }
                    }
                }
                first = false;

                TextInfo pText = new TextInfo();
                // pText.type is 1 for numbers and 0 otherwise. INT values move from high into
                // numData, so later steps only look at numData; for example, high 42 becomes
                // numData 42.
                switch (width) {
                    case (int)DataType.DOUBLE:
                        pText.type = 1;
                        break;
                    case (int)DataType.INT:
                        pText.type = 1;
                        numData = high;
                        break;
                    default:
                        pText.type = 0;
                        break;
                }

                // pAttr is the shared attribute entry for attrNo, so fMergeCell is written on an
                // object that every cell with that number uses; it is recomputed for each cell
                // before it is read. A cell counts as merged when it lies anywhere in a range,
                // anchor included.
                CellAttrInfo pAttr = vd.attrInfo[attrNo];
                pAttr.fMergeCell = 0;
                for (i = 0; i < count; i++) {
                    if (mergeRectArray[i].X <= max_X &&
                        mergeRectArray[i].Width >= max_X &&
                        mergeRectArray[i].Y <= max_Y &&
                        mergeRectArray[i].Height >= max_Y) {
                        pAttr.fMergeCell = 1;
                        break;
                    }
                }

                // Cells beyond the limit are skipped after the merge flag is set, but before they
                // can widen the range or get a record.
                if (limitCellPosition.X >= 0) {
                    if (max_X > limitCellPosition.X) {
                        continue;
                    }
                }
                if (limitCellPosition.Y >= 0) {
                    if (max_Y > limitCellPosition.Y) {
                        continue;
                    }
                }
                // A cell widens the used range when it has a value, any border, a diagonal or a
                // fill pattern, is merged, or uses fill alignment. For example, an empty cell at
                // column 3, row 10 with only a bottom border raises maxX to at least 4 and maxY to
                // at least 11. Cells that fail the test still get records below.
                if (width != 0 || s.Length != 0 ||
                    pAttr.dgTop != 0 ||
                    pAttr.dgBottom != 0 ||
                    pAttr.dgLeft != 0 ||
                    pAttr.dgRight != 0 ||
                    pAttr.dgDiag != 0 ||
                    pAttr.grbitDiag != 0 ||
                    pAttr.fls != 0 ||
                    pAttr.fMergeCell != 0 ||
                    pAttr.alc == CellAlignFill) {

                    if (maxX <= max_X) {
                        maxX = max_X + 1;
                    }
                    if (maxY <= max_Y) {
                        maxY = max_Y + 1;
                    }
                }


                // formatArray is indexed by the attribute's ifmt, and a format starting with @
                // forces the text type.
                formatString = vd.formatArray[pAttr.ifmt];
                if (formatString.IndexOf("@", 0) == 0) {
                    pText.type = 0;
                }
                bcrlfwarp = false;
                // A cell with a width of 1 or less and no string skips formatting. Otherwise
                // FormatCellData builds the display text. It may also set align, which is used
                // below as the font colour, and bcrlfwarp, which turns the record type into
                // STRING_RETURN.
                if (width <= 1 && string.IsNullOrEmpty(s)) {
                    cellString = "";
                } else {
                    cellString = xlsCore.FormatCellData(width, s, numData, formatString, pAttr.ifmt, this.doubleMode, ref align, ref bcrlfwarp);
                }

                // When the sheet hides zeros, any non-string cell whose numData and high are both
                // 0 is blanked, empty cells included.
                if (vd.isDspZeros == false && width != (int)DataType.STRING &&
                    numData == 0 && high == 0) {
                    s = cellString = "";
                }

                // A text ending in a line feed gets one more: "A" plus one line feed becomes "A"
                // plus two, and a text ending in two gets a third.
                int lastPos = cellString.Length;
                if (lastPos > 0 && cellString[lastPos - 1] == '\n') {
                    cellString = cellString + "\n";
                }

                FontInfo fontInfo = vd.fontInfo[pAttr.ifnt];
                pText.fontName = fontInfo.fontName;
                pText.fontPoint = fontInfo.fontPoint;
                pText.fontColor = fontInfo.fontColor;
                pText.fontStyle = fontInfo.fontStyle;
                pText.fontULine = fontInfo.fontULine;

                // A colour code from the number format replaces the font colour; the value -1
                // means the format set none.
                if (align != -1) {
                    pText.fontColor = align;
                }

                if (pAttr.alc == CellAlignCenter ||
                    pAttr.alc == CellAlignRight ||
                    pAttr.fWrap == 1) {
                    // アライメントセンター・右・折り返しの場合は右の空白を取る(空白稟議の為)
                    cellString = cellString.TrimEnd();
                }

                // max_X2 and max_Y2 give the record's end cell: the cell itself, unless it anchors
                // a merged range.
                max_X2 = max_X;
                max_Y2 = max_Y;
                // In each merged range, an anchor takes the range's end and stops the scan. A cell
                // on the range's bottom row in its first column copies its bottom border onto the
                // anchor's attribute, and a cell on its top row in its last column copies its
                // right border. Any cell inside a range that is not its anchor is then suppressed
                // with max_X = -1. Example for range (1,1)-(3,2): (1,1) spans to (3,2); (1,2)
                // gives its bottom border and (3,1) its right border, and both are suppressed;
                // (2,2) and (3,2) are only suppressed.
                for (i = 0; i < count; i++) {
                    if (mergeRectArray[i].X == max_X &&
                        mergeRectArray[i].Y == max_Y) {
                        max_X2 = mergeRectArray[i].Width;
                        max_Y2 = mergeRectArray[i].Height;
                        break;
                    } else if (mergeRectArray[i].X == max_X && mergeRectArray[i].Height == max_Y ||
                                mergeRectArray[i].Y == max_Y && mergeRectArray[i].Width == max_X) {
                        // The anchor's record is searched for from the newest CellData backwards.
                        // If none is found, continue moves to the next range, so this range
                        // neither copies borders nor suppresses the cell.
                        k = vd.dataCount - 1;
                        while (k >= 0) {
                            CellData pCell = vd.cellData[k];
                            if (pCell.start.X == mergeRectArray[i].X &&
                                pCell.start.Y == mergeRectArray[i].Y) {
                                break;
                            }
                            k--;
                        }
                        if (k < 0 || k >= vd.cellData.Count) {
                            continue;
                        }


                        // The first int of every cell record is its attribute number, so reading
                        // at the anchor's pos recovers it.
                        CellData pMerge = vd.cellData[k];
                        Seek(pMerge.pos, SeekOrigin.Begin);
                        Read(ref attrNo);

                        // A copy is edited and then stored back under the anchor's attribute
                        // number, leaving unchanged the object that other cells may share.
                        CellAttrInfo work = vd.attrInfo[attrNo].CopyTo();

                        // Bottom edge: the bottom border always comes from this cell, and the left
                        // border only when the anchor has none (dgLeft of 0 or less).
                        if (mergeRectArray[i].X == max_X &&
                            mergeRectArray[i].Height == max_Y) {
                            // 下ボーダーから探す
                            // restore attr
                            work.dgBottom = pAttr.dgBottom;
                            work.icvBottom = pAttr.icvBottom;
                            if (work.dgLeft <= 0) {
                                work.dgLeft = pAttr.dgLeft;
                                work.icvLeft = pAttr.icvLeft;
                            }
                        }

                        // Right edge: the right border always comes from this cell, and the top
                        // border only when the anchor has none (dgTop of 0 or less).
                        if (mergeRectArray[i].Y == max_Y &&
                            mergeRectArray[i].Width == max_X) {
                            // 右ボーダーから探す
                            // restore attr
                            work.dgRight = pAttr.dgRight;
                            work.icvRight = pAttr.icvRight;
                            if (work.dgTop <= 0) {
                                work.dgTop = pAttr.dgTop;
                                work.icvTop = pAttr.icvTop;
                            }
                        }
                        // The anchor got its own attribute number when its record was written, so
                        // replacing this entry changes only that anchor.
                        vd.attrInfo[attrNo] = work;
                    }

                    if (mergeRectArray[i].X <= max_X &&
                        mergeRectArray[i].Y <= max_Y &&
                        mergeRectArray[i].Width >= max_X &&
                        mergeRectArray[i].Height >= max_Y) {
                        max_X = -1;
                        break;
                    }
                }



                // max_X is -1 for suppressed cells, and they get no record.
                if (max_X != -1) {
                    // An anchor whose range spans more than one cell gets a new attribute number,
                    // vd.attrCount + 1, so border copies can change it alone. The appended entry
                    // is pAttr itself; the border copies work on a copy before storing it.
                    if (max_X != max_X2 || max_Y != max_Y2) {
                        vd.attrCount++;
                        attrNo = vd.attrCount;

                        vd.attrInfo.Add(pAttr);
                    }
                    CellData pCell = new CellData();
                    // pos is taken at the stream end just before this cell's writes, so it points
                    // at the attribute number written below.
                    pCell.pos = Seek(0, SeekOrigin.End);
                    pCell.start = new Rectangle(max_X, max_Y, max_X2, max_Y2);
                    // type is STRING_RETURN when formatting wrapped the text, and otherwise the
                    // DataType in width. An empty cell with a format gets its type from
                    // Tools.GetDataType.
                    pCell.type = bcrlfwarp ? (int)DataType.STRING_RETURN : width;

                    if (width == (int)DataType.NONE && !string.IsNullOrEmpty(formatString)) {
                        //　使用されていないセルだが、表示書式が「文字列」場合は文字列セルにする
                        pCell.type = Tools.GetDataType(formatString, width);
                    }

                    // STRING_RETURN with numData below 1 becomes ZeroOutOfRange, unless the cell
                    // is DataType.NONE with numData exactly 0.
                    if (pCell.type == (int)DataType.STRING_RETURN && numData < 1) {
                        // 1未満の数値
                        if (width != (int)DataType.NONE || numData != 0) {
                            pCell.type = (int)DataType.ZeroOutOfRange;
                        }
                    }

                    if (pCell.type == (int)DataType.DOUBLE ||
                        pCell.type == (int)DataType.INT) {
                        // Numeric formats are rewritten: quote, backslash, quote becomes quote,
                        // yen sign, quote, and then every remaining backslash is dropped. For
                        // example, "\"#,##0 becomes "¥"#,##0, and \$0.00 becomes $0.00. sign
                        // records -1, 0 or 1 from numData.
                        string tmpFmt = formatString.Replace("\"\\\"", "\"" + new string('¥', 1) + "\"");
                        // Excel2007の保護されたシート対応表示形式修正
                        pCell.fmt = tmpFmt.Replace("\\", "");
                        if (numData < 0) {
                            pCell.sign = -1;
                        } else if (numData > 0) {
                            pCell.sign = 1;
                        } else {
                            pCell.sign = 0;
                        }
                    }

                    // Formulas get the same range-name replacement as in the pre-pass and are kept
                    // in pCell.formula even when the parse reports an error; only isValidFormula
                    // reflects the result.
                    if (string.IsNullOrEmpty(cellFormula) == false) {
                        // ExcelCreator2008の範囲名対応
                        if (vd.nameArray != null) {
                            foreach (string nameString in vd.nameArray) {
                                if (!string.IsNullOrEmpty(nameString) &&
                                    cellFormula.Contains(nameString)) {

                                    AnyRect = xlsCore.NameRangePos(nameString);
                                    cellFormula = this.ReplaceCellName(cellFormula, nameString, AnyRect);
                                }
                            }
                        }
                        ExecuteFormula.Parse(cellFormula);
                        pCell.formula = cellFormula;
                        if (ExecuteFormula.ErrorNo == 0) {
                            pCell.isValidFormula = true;
                        }
                    }

                    vd.cellData.Add(pCell);
                    vd.dataCount++;

                    // Record layout: the attribute number, then the text length and one TextInfo
                    // when there is visible text, else a single 0. Text counts as visible when s
                    // is non-empty, the display text has two or more characters, or its single
                    // character is a space or above. A lone tab with an empty s writes 0.
                    Write(attrNo);

                    if (!string.IsNullOrEmpty(s) ||
                        cellString.Length > 1 ||
                        (cellString.Length == 1 && cellString[0] >= ' ')) {
                        Write(cellString.Length);
                        TextInfo[] textInfo = new TextInfo[1];
                        pText.text = cellString;
                        pText.isEmpty = true;
                        textInfo[0] = pText;
                        WriteTextInfo(textInfo);
                    } else {
                        Write(0);
                    }
                }
            }

            // Reload mode ends here with (-1, -1).
            if (xBool) {
                return new Point(-1, -1);
            }

            //Data Validation
            vd.dataValidations = null;
            int dataValidationCount = xlsCore.GetDataValidationCount();
            vd.conditionalFormattings = null;
            dataValidationCount = 0;
            // Each conditional format's rules are sorted by ascending priority and applied cell by
            // cell over its range. A matched cell is always added to stopped, so in this Xls
            // reader a later rule never matches a cell that an earlier rule already took.
            // rule.fitPosition receives each rule's matched cells.
            dataValidationCount = xlsCore.GetConditionalFormattingCount();
            if (dataValidationCount != 0) {
                vd.conditionalFormattings = new ConditionalFormatting[dataValidationCount];
                for (j = 0; j < dataValidationCount; j++) {
                    vd.conditionalFormattings[j] = xlsCore.GetConditionalFormatting(j);
                    if (vd.conditionalFormattings[j] != null && vd.conditionalFormattings[j].cellPosition != null) {

                        CellPosition effectPosition = vd.conditionalFormattings[j].cellPosition;

                        ExecuteFormula executeFormula = new ExecuteFormula();
                        string formulaString = "";

                        if (cellValue == null) {
                            cellValue = new ExecuteFormula.CellValue(valueReader.CellValueDataReader);
                        }
                        executeFormula.SetCellValue(cellValue);

                        HashSet<Point> stopped = new HashSet<Point>();
                        vd.conditionalFormattings[j].cfRules.Sort(delegate(ConditionalFormattingRule a, ConditionalFormattingRule b) {
                            return a.priority - b.priority;
                        });
                        foreach (ConditionalFormattingRule rule in vd.conditionalFormattings[j].cfRules) {
                            List<Point> list = new List<Point>();
                            // Type 2 rules hold a formula that is evaluated for each cell with an
                            // offset from the range's top-left corner; for a range starting at
                            // (1,1), cell (2,3) uses offset (1,2). A bool true, or a non-zero int
                            // or double, counts as a match; a parse error does not.
                            if (rule.type == 2) {
                                formulaString = rule.formula[0];
                                for (int y = effectPosition.sy; y <= effectPosition.ey; y++) {
                                    for (int x = effectPosition.sx; x <= effectPosition.ex; x++) {
                                        Point key = new Point(x, y);
                                        if (!stopped.Contains(key)) {
                                            // 基点補正を行う。
                                            executeFormula.SetOffset(x - effectPosition.sx, y - effectPosition.sy);

                                            var result = executeFormula.Parse(formulaString);

                                            bool ok = false;
                                            if (executeFormula.ErrorNo == 0) {
                                                if (result.GetType() == typeof(bool) && (bool)result) {
                                                    ok = true;
                                                } else if (result.GetType() == typeof(int) && Convert.ToInt32(result) != 0) {
                                                    ok = true;
                                                } else if (result.GetType() == typeof(double) && Convert.ToDouble(result) != 0) {
                                                    ok = true;
                                                }
                                            }

                                            if (ok) {
                                                list.Add(key);
                                                stopped.Add(key);
                                            }
                                        }
                                    }
                                }
                            } else {
                                // Other rules test the cell's value through
                                // ConditionalFormattingRuleResult with Xls operator codes. The
                                // value comes from the computed formula results when present, and
                                // from the core otherwise.
                                for (int y = effectPosition.sy; y <= effectPosition.ey; y++) {
                                    for (int x = effectPosition.sx; x <= effectPosition.ex; x++) {
                                        Point key = new Point(x, y);
                                        if (!stopped.Contains(key)) {
                                            object value = null;
                                            if (valueReader.formulaValues != null && valueReader.formulaValues.ContainsKey(key)) {
                                                value = valueReader.formulaValues[key];
                                            } else {
                                                value = xlsCore.Pos(x, y).Value;
                                            }
                                            if (this.ConditionalFormattingRuleResult(value, rule, false)) {
                                                list.Add(key);
                                                stopped.Add(key);
                                            }
                                        }
                                    }
                                }
                            }

                            rule.fitPosition = list.ToArray();
                        }
                    }
                }
            }

            vd.hyperlinks = null;
            dataValidationCount = 0;
            // Hyperlinks within the limit widen the range to one past their end cell: a link
            // ending at (4, 9) makes maxX at least 5 and maxY at least 10. dataValidationCount is
            // reused here as the hyperlink count.
            dataValidationCount = xlsCore.GetHyperlinkCount();
            if (dataValidationCount != 0) {
                vd.hyperlinks = new Hyperlink[dataValidationCount];
                for (j = 0; j < dataValidationCount; j++) {
                    vd.hyperlinks[j] = xlsCore.GetHyperlink(j);
                    if (vd.hyperlinks[j] != null && vd.hyperlinks[j].cellPosition != null) {
                        CellPosition cp = vd.hyperlinks[j].cellPosition;
                        int ex = cp.ex + 1;
                        int ey = cp.ey + 1;
                        if (this.limitCellPosition.X < 0 || ex <= this.limitCellPosition.X) {
                            if (this.limitCellPosition.Y < 0 || ey <= this.limitCellPosition.Y) {
                                if (ex > maxX) {
                                    maxX = ex;
                                }
                                if (ey > maxY) {
                                    maxY = ey;
                                }
                            }
                        }
                    }
                }
            }
            // Both arrays are sized by the final range. heightOrg first serves as a per-column
            // scratch mark of covered rows, and the caller later overwrites it with row heights.
            vd.widthOrg = new int[maxX];
            vd.heightOrg = new int[maxY];

            // Filler pass: j snapshots the record count, so fillers added here are not scanned. In
            // each column with its own attribute, rows not covered by an earlier record (merged
            // spans included, clipped to maxY - 1) get a filler record: that attribute number
            // followed by a 0 length. Example: maxY 5 and column 2 with attribute 7, with a record
            // at row 0 and a merged record over rows 1 to 2, gives fillers at rows 3 and 4.
            j = vd.dataCount;
            aX = 0;
            for (max_X = 0; max_X < maxX; max_X++) {
                // GetColXfNo returns -1 for columns without their own attribute, and such columns
                // get no fillers.
                attrNo = xlsCore.GetColXfNo(max_X);
                if (attrNo == -1) {
                    continue;
                }
                Array.Clear(vd.heightOrg, 0, vd.heightOrg.Length);

                for (k = 0; k < j; k++) {
                    CellData pCell = vd.cellData[k];
                    if (pCell.start.X <= max_X && pCell.start.Width >= max_X) {
                        for (i = pCell.start.Y; i <= Math.Min(maxY - 1, pCell.start.Height); i++) {
                            vd.heightOrg[i] = 1;
                        }
                    }
                }

                for (k = 0; k < maxY; k++) {
                    if (vd.heightOrg[k] == 0) {
                        CellData pCell = new CellData();
                        pCell.pos = Seek(0, SeekOrigin.End);
                        pCell.start = new Rectangle(max_X, k, max_X, k);
                        vd.cellData.Add(pCell);
                        vd.dataCount++;
                        Write(attrNo);
                        Write(aX);
                    }
                }
            }
            return new Point(maxX, maxY);
        }

        // 読み込みデータ
        private Point XlsGetDataOnly(Xls.XlsCore xlsCore, ViewData vd, int maxX, int maxY, bool mode) {
            // Cell-only reader for referenced sheets, with no formatting, fonts, formulas, borders
            // or conditional formats. Numbers are stored as numData.ToString(), which follows the
            // current culture, and strings as read. Merged cells are folded into their anchor as
            // in XlsGetData, but without border copies, and records use the same layout. cellWidth
            // and cellHeight are allocated for the range even in reload mode.
            int max_X;
            int max_Y;
            int attrNo;
            bool xBool = (maxX == -1 && maxY == -1);
            int i, k;
            int count = xlsCore.GetMergeCellCount();
            vd.mergeRectArray = xlsCore.GetMergeCellScope();
            Rectangle[] mergeRectArray = vd.mergeRectArray;
            CellData pCell;
            int xMax_X2;
            int xMax_Y2;
            int w;
            int h;
            int readIndex = 0;
            double numData;
            string s, valueText, formatString, cellString;
            bool first = true;
            while (true) {
                s = valueText = formatString = cellString = "";
                max_X = max_Y = xMax_X2 = xMax_Y2 = attrNo = w = h = 0;
                numData = 0;
                bool ret = xlsCore.GetReadBin(ref max_X, ref max_Y, ref attrNo,
                    ref s, ref w, ref numData, ref h, ref cellString, readIndex, ref readIndex, first, mode);
                if (ret == false) {
                    break;
                }
                first = false;
                TextInfo pText = new TextInfo();
                switch (w) {
                    case (int)DataType.DOUBLE:
                        pText.type = 1;
                        // Example: an INT cell with high 7 gives numData 7 and text "7"; a DOUBLE
                        // 1.5 gives "1.5" or "1,5", depending on the culture.
                        valueText = numData.ToString();
                        break;
                    case (int)DataType.INT:
                        pText.type = 1;
                        numData = h;
                        valueText = numData.ToString();
                        break;
                    default:
                        pText.type = 0;
                        valueText = s;
                        break;
                }

                if (limitCellPosition.X >= 0) {
                    if (max_X > limitCellPosition.X) {
                        continue;
                    }
                }
                if (limitCellPosition.Y >= 0) {
                    if (max_Y > limitCellPosition.Y) {
                        continue;
                    }
                }
                // Only a value or a string widens the range here; borders and merges do not.
                if (w != 0 || s.Length != 0) {
                    if (maxX <= max_X) {
                        maxX = max_X + 1;
                    }
                    if (maxY <= max_Y) {
                        maxY = max_Y + 1;
                    }
                }

                xMax_X2 = max_X;
                xMax_Y2 = max_Y;
                for (i = 0; i < count; i++) {
                    if (mergeRectArray[i].X == max_X &&
                        mergeRectArray[i].Y == max_Y) {
                        xMax_X2 = mergeRectArray[i].Width;
                        xMax_Y2 = mergeRectArray[i].Height;
                        break;
                    } else if (mergeRectArray[i].X == max_X && mergeRectArray[i].Height == max_Y ||
                                mergeRectArray[i].Y == max_Y && mergeRectArray[i].Width == max_X) {
                        k = vd.dataCount - 1;
                        while (k >= 0) {
                            pCell = vd.cellData[k];
                            if (pCell.start.X == mergeRectArray[i].X &&
                                pCell.start.Y == mergeRectArray[i].Y) {
                                break;
                            }
                            k--;
                        }
                        // Without an anchor record the range is skipped for this cell, as in
                        // XlsGetData.
                        if (k < 0 || k >= vd.cellData.Count) {
                            continue;
                        }
                    }

                    if (mergeRectArray[i].X <= max_X &&
                        mergeRectArray[i].Y <= max_Y &&
                        mergeRectArray[i].Width >= max_X &&
                        mergeRectArray[i].Height >= max_Y) {
                        max_X = -1;
                        break;
                    }
                }


                if (max_X != -1) {
                    pCell = new CellData();
                    pCell.pos = Seek(0, SeekOrigin.End);
                    pCell.start = new Rectangle(max_X, max_Y, xMax_X2, xMax_Y2);
                    pCell.type = w;
                    if (w == (int)DataType.NONE && !string.IsNullOrEmpty(formatString)) {
                        //　使用されていないセルだが、表示書式が「文字列」場合は文字列セルにする
                        pCell.type = Tools.GetDataType(formatString, w);
                    }
                    if (pCell.type == (int)DataType.STRING_RETURN && numData < 1) {
                        // 1未満の数値
                        if (w != (int)DataType.NONE || numData != 0) {
                            pCell.type = (int)DataType.ZeroOutOfRange;
                        }
                    }
                    if (pCell.type == (int)DataType.DOUBLE ||
                        pCell.type == (int)DataType.INT) {
                        string tmpFmt = formatString.Replace("\"\\\"", "\"" + new string('¥', 1) + "\"");
                        // Excel2007の保護されたシート対応表示形式修正
                        pCell.fmt = tmpFmt.Replace("\\", "");
                        if (numData < 0) {
                            pCell.sign = -1;
                        } else if (numData > 0) {
                            pCell.sign = 1;
                        } else {
                            pCell.sign = 0;
                        }
                    }
                    vd.cellData.Add(pCell);
                    vd.dataCount++;
                    Write(attrNo);

                    if (!string.IsNullOrEmpty(s) ||
                        valueText.Length > 1 ||
                        (valueText.Length == 1 && valueText[0] >= ' ')) {
                        Write(valueText.Length);
                        TextInfo[] textInfo = new TextInfo[1];
                        pText.text = valueText;
                        pText.isEmpty = true;
                        textInfo[0] = pText;
                        WriteTextInfo(textInfo);
                    } else {
                        Write(0);
                    }
                }
            }
            vd.cellWidth = new int[maxX];
            vd.cellHeight = new int[maxY];
            if (xBool) {
                return new Point(-1, -1);
            }
            return new Point(maxX, maxY);
        }

        /// <summary>
        /// Solves collected formulas in rounds. Each round walks the list from last to first,
        /// stores in dic each result that parses without error, and removes every formula whose
        /// error is not InvalidCellFatalError; a formula failing with another error is dropped, and
        /// its cell keeps its stored value. Formulas with that fatal error wait for the next round.
        /// The loop stops when a round removes nothing, so it always ends, since each further round
        /// shrinks the list. Example: [A1 = B1+1, B1 = 2*3] walked backwards solves B1 first, and
        /// A1 can then read it in the same round.
        /// </summary>
        private void CalcateFormula(List<CellPosition> formulaStrings, Dictionary<Point, object> dic, ExecuteFormula.CellValue cellValue) {
            int count = formulaStrings.Count;
            ExecuteFormula ExecuteFormula = new ExecuteFormula();
            // The evaluator gets a new delegate wrapping the caller's, so lookups still reach the
            // reader that shares formulaStrings with this method.
            ExecuteFormula.SetCellValue(new ExecuteFormula.CellValue(cellValue.Invoke));
            int remove = 0;
            do {
                remove = 0;
                count = formulaStrings.Count;
                for (int i = count - 1; i >= 0; i--) {
                    CellPosition pos = formulaStrings[i];
                    ExecuteFormula.SetReferenceCell(pos.sx, pos.sy);
                    object o = ExecuteFormula.Parse(pos.CellString);
                    if (ExecuteFormula.ErrorNo == 0) {
                        dic[new Point(pos.sx, pos.sy)] = o;
                    }
                    if (ExecuteFormula.ErrorNo != (int)ExecuteFormula.Errors.InvalidCellFatalError) {
                        remove++;
                        formulaStrings.RemoveAt(i);
                    }
                }

            } while (remove > 0);
        }

        // 読み込みデータ
        private void XlsxReadData(int index) {
            // Xlsx counterpart of XlsReadData. It reloads only the cell records of
            // viewDataArray[index] from the report file at that index, rebuilding attributes,
            // formats and fonts when the counts changed. It stops before conditional formats,
            // hyperlinks and fillers, because XlsxGetData gets -1, -1.
            if (index >= this.reportInfoArray.Count) {
                return;
            }
            ReportInfo reportInfo = this.reportInfoArray[index];
            ViewData vd = this.viewDataArray[index];
            Xlsx.XlsxCore xlsxCore = new Xlsx.XlsxCore(800912677);
            xlsxCore.ClearVarNameFlg = false;
            xlsxCore.ReadBook(reportInfo.fileName);
            xlsxCore.SheetNo = xlsxCore.SheetNo2(vd.sheetName);
            vd.cellData.Clear();

            vd.dataCount = 0;

            /* 属性情報とフォント情報のセットのみ実行 */
            int xfMaxCount = 0;
            int fmtMaxCount = 0;
            int attrCount = 0;
            int fontCount = 0;
            xlsxCore.GetAttrCount(ref attrCount, ref xfMaxCount, ref fontCount);
            if (vd.attrCount != attrCount || vd.fontCount != fontCount) {
                vd.attrInfo.Clear();
                vd.attrCount = attrCount;
                CellAttrInfo pAttr = null;
                for (int i = 0; i <= vd.attrCount; i++) {
                    pAttr = new CellAttrInfo();
                    xlsxCore.GetAttr(i, ref pAttr);
                    vd.attrInfo.Add(pAttr);
                    if (pAttr.ifmt > fmtMaxCount) {
                        fmtMaxCount = pAttr.ifmt;
                    }
                }
                vd.formatArray = new string[fmtMaxCount + 1];
                for (int i = 0; i <= fmtMaxCount; i++) {
                    vd.formatArray[i] = xlsxCore.GetFormat(i);
                }

                vd.fontInfo.Clear();
                vd.fontCount = fontCount;
                double fontPoint2 = 0d;
                int fontColor2 = 0;
                int fontStyle2 = 0;
                int fontULine2 = 0;
                string fontName2 = "";

                for (int i = 0; i <= vd.fontCount; i++) {
                    xlsxCore.GetFont(i, ref fontName2, ref fontPoint2,
                        ref fontColor2, ref fontStyle2, ref fontULine2);
                    FontInfo pFont = new FontInfo();
                    pFont.fontName = fontName2;
                    pFont.fontPoint = fontPoint2;
                    pFont.fontColor = fontColor2;
                    pFont.fontStyle = fontStyle2;
                    pFont.fontULine = fontULine2;
                    vd.fontInfo.Add(pFont);

                    fontULine2 = fontStyle2 = fontColor2 = 0;
                }
            }

            XlsxGetData(xlsxCore, vd, -1, -1);
            xlsxCore.CloseBook(true);
            reportInfo.isReload = true;
        }

        // ExcelCreator2008の範囲名対応
        private string ReplaceCellName(string formulaString, string name, Rectangle[] cellRanges) {
            // Replaces a range name in a formula with the name's ranges, each converted by
            // CellPosition.CellString and joined with commas; null ranges leave the formula as is.
            // A formula with no ! or ( gets every occurrence replaced. Otherwise occurrences are
            // handled from the left: with no ! or ( after an occurrence, everything from it to the
            // end is replaced and returned; with a comma before the next ! or (, only occurrences
            // up to that comma are replaced.
            if (cellRanges == null) {
                return formulaString;
            }

            StringBuilder RangeBuilder = new StringBuilder();
            foreach (Rectangle Rect in cellRanges) {
                if (RangeBuilder.Length != 0) {
                    RangeBuilder = RangeBuilder.Append(",");
                }
                CellPosition rangeCell = new CellPosition(Rect);
                RangeBuilder = RangeBuilder.Append(rangeCell.CellString);
            }

            // Example: in SUM(Price) with the name Price, the ( at index 3 sends it into the loop.
            // Price is found at 4, and there is no comma and no ! or ( from 4 on, so the tail from
            // 4 is replaced, giving SUM( followed by the ranges and the closing bracket.
            if (IndexOfNotCellName(formulaString) < 0) {
                return formulaString.Replace(name, RangeBuilder.ToString());
            } else {
                int startIndex;
                int delimeterIndex;
                int endIndex;
                StringBuilder replaceString;
                // startIndex is both the search start and, after the for loop's ++, one past the
                // last handled match, so each pass searches further right. The comma branch
                // changes the string's length, and the next search continues from startIndex + 1.
                for (startIndex = 0; startIndex < formulaString.Length; startIndex++) {
                    startIndex = formulaString.IndexOf(name, startIndex);
                    if (startIndex < 0) {
                        break;
                    }

                    delimeterIndex = formulaString.IndexOf(",", startIndex);
                    endIndex = IndexOfNotCellName(formulaString, startIndex);
                    if (endIndex < 0) {//最後尾で範囲設定されている場合
                        StringBuilder sb = new StringBuilder(formulaString);
                        sb.Replace(name, RangeBuilder.ToString(), startIndex, sb.Length - startIndex);
                        return sb.ToString();
                    }
                    // With no comma after the match, the search jumps to the next ! or ( and this
                    // match is left unreplaced.
                    if (delimeterIndex < 0) {//startIndexより後ろに区切り文字がない場合(,の後ろの文字対策 は既に処理ずみ)
                        startIndex = endIndex;
                    } else if (delimeterIndex < endIndex) {//次の区切り文字が邪魔する場合
                        // A comma before the next ! or ( limits the replacement to the span
                        // between the match and the comma. When the comma comes after the next !
                        // or (, the match is left as is and the search moves on by one.
                        replaceString = new StringBuilder(formulaString);
                        replaceString.Replace(name, RangeBuilder.ToString(), startIndex, delimeterIndex - startIndex);
                        formulaString = replaceString.ToString();
                    } else {//セル名文字列を処理ずみ
                        continue;
                    }
                }
            }
            return formulaString;
        }

        private int IndexOfNotCellName(string formulaString) {
            return this.IndexOfNotCellName(formulaString, 0);
        }

        /// <summary>
        /// Returns the smallest index of ! or ( at or after startIndex, or -1 when neither occurs.
        /// For "Sheet1!A1+SUM(B1)", it gives 6 from index 0 and 13 from index 7.
        /// </summary>
        private int IndexOfNotCellName(string formulaString, int startIndex) {
            string[] chars = new[] { "!", "(" };
            int min = -1;
            for (int i = 0; i < chars.Length; i++) {
                int index = formulaString.IndexOf(chars[i], startIndex);
                // min takes the first result even when that is -1. A later index replaces it only
                // if non-negative and smaller, so -1 survives only when both searches fail.
                if (min < 0 || ((index >= 0) && (index < min))) {
                    min = index;
                }
            }
            return min;
        }

        /// <summary>
        /// Xlsx counterpart of XlsGetData, with the same passes and record layout. Differences:
        /// GetReadBin takes no first or mode flag, and a readIndex of 0 or less ends a pass; text
        /// colour is set on each run; borders count toward the used range only with a style above
        /// 0, plus a diagonal colour; merged anchors get a copied attribute; conditional formats
        /// also evaluate text operators as formulas and honour stopIfTrue.
        /// </summary>
        private Point XlsxGetData(Xlsx.XlsxCore xlsxCore, ViewData vd, int maxX, int maxY) {
            int i, j, k;
            int max_X;
            int max_Y;
            int max_X2, max_Y2;
            int aX, width, high;
            int attrNo;
            int align;
            int readIndex;

            double numData;
            string cellString, formatString, cellFormula;
            string s;
            ExecuteFormula.CellValue cellValue = null;
            XlsxValueReader valueReader = new XlsxValueReader();
            valueReader.xlsxCore = xlsxCore;
            Rectangle[] AnyRect;

            bool xBool = (maxX == -1 && maxY == -1);
            int count = xlsxCore.GetMergeCellCount();
            vd.mergeRectArray = xlsxCore.GetMergeCellScope();
            Rectangle[] mergeRectArray = vd.mergeRectArray;
            max_X = max_Y = max_X2 = max_Y2 = attrNo = width = high = readIndex = 0;

            string[] rangeNames = xlsxCore.RangeNames();
            if (rangeNames != null) {
                vd.nameArray = new List<string>(rangeNames);
                vd.nameArray.Sort(new NameComparer());
            }
            ExecuteFormula ExecuteFormula = new ExecuteFormula();
            ExecuteFormula.ValidateMode = true;

            CellPosition cellPosition;
            valueReader.formulaValues = null;
            // Same pre-pass as XlsGetData; the results are keyed by (column, row) in
            // valueReader.formulaValues.
            if (this.applyFormula && !this.excelMode) {
                XlsxFormulaReader reader = new XlsxFormulaReader();
                reader.valueReader = valueReader;
                valueReader.formulaValues = new Dictionary<Point, object>();
                reader.formulaStrings = new List<CellPosition>();
                while (true) {
                    cellFormula = formatString = cellString = s = "";
                    max_X = max_Y = max_X2 = max_Y2 = attrNo = width = high = 0;
                    numData = 0;
                    xlsxCore.GetReadBin(ref max_X, ref max_Y, ref attrNo, ref s, ref width,
                        ref numData, ref high, ref cellFormula, readIndex, ref readIndex);
                    // GetReadBin reports the end of the cells by leaving readIndex at 0 or below.
                    if (readIndex <= 0) {
                        break;
                    }
                    if (string.IsNullOrEmpty(cellFormula) == false) {
                        if (vd.nameArray != null) {
                            foreach (string nameString in vd.nameArray) {
                                if (!string.IsNullOrEmpty(nameString) &&
                                    cellFormula.Contains(nameString)) {
                                    AnyRect = xlsxCore.NameRangePos(nameString);
                                    cellFormula = this.ReplaceCellName(cellFormula, nameString, AnyRect);
                                }
                            }
                        }

                        cellPosition = new CellPosition(cellFormula, max_X, max_Y, max_X, max_Y);
                        reader.formulaStrings.Add(cellPosition);
                    }
                }
                reader.currentSheetName = xlsxCore.SheetName;
                reader.currentSheetNo = xlsxCore.SheetNo2(reader.currentSheetName);
                this.CalcateFormula(reader.formulaStrings, valueReader.formulaValues, new ExecuteFormula.CellValue(reader.FormulaStringDataReader));
            }

            // readIndex goes back to 0, the value the pre-pass started from, so the main pass
            // reads the cells again from the start.
            max_X = max_Y = max_X2 = max_Y2 = attrNo = width = high = readIndex = 0;
            numData = 0;
            while (true) {
                align = -1;
                s = cellString = formatString = cellFormula = "";
                numData = 0;
                high = width = 0;
                xlsxCore.GetReadBin(ref max_X, ref max_Y, ref attrNo, ref s, ref width,
                    ref numData, ref high, ref cellFormula, readIndex, ref readIndex);
                if (readIndex <= 0) {
                    break;
                }

                // The dictionary is never null here, because the pre-pass that creates it ran
                // under the same condition.
                if (this.applyFormula && this.excelMode == false) {
                    Point pt1 = new Point(max_X, max_Y);
                    if (valueReader.formulaValues.ContainsKey(pt1)) {
                        object formulaValue = valueReader.formulaValues[pt1];
                        if (formulaValue.GetType() == typeof(bool)) {
                            if ((bool)formulaValue) {
                                s = "TRUE";
                            } else {
                                s = "FALSE";
                            }
                            width = (int)DataType.STRING;
                            numData = 0;
                            high = 0;
                        } else if (formulaValue.GetType() == typeof(string)) {
                            s = formulaValue.ToString();
                            width = (int)DataType.STRING;
                            numData = 0;
                            high = 0;
                        } else if (formulaValue.GetType() == typeof(int)) {
                            s = "";
                            width = (int)DataType.INT;
                            numData = 0;
                            high = System.Convert.ToInt32(formulaValue);
                        } else if (formulaValue.GetType() == typeof(double)) {
                            s = "";
                            width = (int)DataType.DOUBLE;
                            numData = System.Convert.ToDouble(formulaValue);
                            high = 0;
                        }
                    }
                }

                TextInfo pText = new TextInfo();
                switch (width) {
                    case (int)DataType.DOUBLE:
                        pText.type = 1;
                        break;
                    case (int)DataType.INT:
                        pText.type = 1;
                        numData = high;
                        break;
                    default:
                        pText.type = 0;
                        break;
                }

                // As in XlsGetData, the shared entry's fMergeCell is rewritten for each cell
                // before use.
                CellAttrInfo pAttr = vd.attrInfo[attrNo];
                pAttr.fMergeCell = 0;

                for (i = 0; i < count; i++) {
                    if (mergeRectArray[i].X <= max_X &&
                        mergeRectArray[i].Width >= max_X &&
                        mergeRectArray[i].Y <= max_Y &&
                        mergeRectArray[i].Height >= max_Y) {
                        pAttr.fMergeCell = 1;
                        break;
                    }
                }


                if (limitCellPosition.X >= 0) {
                    if (max_X > limitCellPosition.X) {
                        continue;
                    }
                }
                if (limitCellPosition.Y >= 0) {
                    if (max_Y > limitCellPosition.Y) {
                        continue;
                    }
                }
                // Xlsx borders count only when their style is above 0, and a non-zero diagonal
                // colour counts too; the Xls reader tests instead for any non-zero style and for
                // grbitDiag.
                if (width != 0 || s.Length != 0 ||
                    pAttr.dgTop > 0 ||
                    pAttr.dgBottom > 0 ||
                    pAttr.dgLeft > 0 ||
                    pAttr.dgRight > 0 ||
                    pAttr.icvDiag != 0 ||
                    pAttr.dgDiag > 0 ||
                    pAttr.fls != 0 ||
                    pAttr.fMergeCell != 0 ||
                    pAttr.alc == CellAlignFill) {
                    if (maxX <= max_X) {
                        maxX = max_X + 1;
                    }
                    if (maxY <= max_Y) {
                        maxY = max_Y + 1;
                    }
                }

                formatString = vd.formatArray[pAttr.ifmt];
                if (formatString.IndexOf("@", 0) == 0) {
                    pText.type = 0;
                }

                bool bcrlfwarp = false;
                // セルが空白か
                if (width <= 1 && s.Length == 0) {
                    cellString = "";
                } else {
                    cellString = xlsxCore.FormatCellData(width, s, numData, formatString, pAttr.ifmt, this.doubleMode, ref align, ref bcrlfwarp);
                }


                if (vd.isDspZeros == false &&
                    width != (int)DataType.STRING &&
                    numData == 0 && high == 0) {
                    s = cellString = "";
                }

                int lastPos = cellString.Length;
                if (lastPos > 0 && cellString[lastPos - 1] == '\n') {
                    cellString = cellString + "\n";
                }


                FontInfo pFont = new FontInfo();
                pFont = vd.fontInfo[pAttr.ifnt];

                pText.fontName = pFont.fontName;
                pText.fontPoint = pFont.fontPoint;
                pText.fontColor = pFont.fontColor;
                pText.fontStyle = pFont.fontStyle;
                pText.fontULine = pFont.fontULine;

                // With a colour code from the number format, the run's text colour comes from the
                // palette. Otherwise fontColor is read as red in the low byte, then green, then
                // blue, so 0x0000FF gives red 255.
                if (align != -1) {
                    pText.fontColor = align;
                    pText.textColor = this.GetPalette((short)align);
                } else {
                    pText.textColor = Color.FromArgb(pText.fontColor & 0xFF, ((int)pText.fontColor & 0xFF00) >> 8, ((int)pText.fontColor & 0xFF0000) >> 16);
                }

                if (pAttr.alc == CellAlignCenter ||
                    pAttr.alc == CellAlignRight ||
                    pAttr.fWrap == 1) {
                    // アライメントセンター・右・折り返しの場合は右の空白を取る(空白稟議の為)
                    cellString = cellString.TrimEnd();
                }


                // Same merge scan as in XlsGetData; see the worked example there.
                max_X2 = max_X;
                max_Y2 = max_Y;
                for (i = 0; i < count; i++) {
                    if (mergeRectArray[i].X == max_X &&
                        mergeRectArray[i].Y == max_Y) {
                        max_X2 = mergeRectArray[i].Width;
                        max_Y2 = mergeRectArray[i].Height;
                        break;
                    } else if (mergeRectArray[i].X == max_X && mergeRectArray[i].Height == max_Y ||
                                mergeRectArray[i].Y == max_Y && mergeRectArray[i].Width == max_X) {
                        k = vd.dataCount - 1;
                        while (k >= 0) {
                            CellData pt = vd.cellData[k];
                            if (pt.start.X == mergeRectArray[i].X &&
                                pt.start.Y == mergeRectArray[i].Y) {
                                break;
                            }
                            k--;
                        }
                        if (k < 0 || k >= vd.cellData.Count) {
                            continue;
                        }

                        CellData pMerge = vd.cellData[k];
                        Seek(pMerge.pos, SeekOrigin.Begin);
                        Read(ref attrNo);

                        // The entry is edited in place here. It is the anchor's own copy, appended
                        // when the anchor's record was written, so other cells are not affected.
                        CellAttrInfo pAttr2 = vd.attrInfo[attrNo];
                        if (mergeRectArray[i].X == max_X &&
                            mergeRectArray[i].Height == max_Y) {
                            // 下ボーダーから探す
                            // restore attr
                            pAttr2.dgBottom = pAttr.dgBottom;
                            pAttr2.icvBottom = pAttr.icvBottom;
                            if (pAttr2.dgLeft <= 0) {
                                pAttr2.dgLeft = pAttr.dgLeft;
                                pAttr2.icvLeft = pAttr.icvLeft;
                            }
                        }

                        if (mergeRectArray[i].Y == max_Y &&
                            mergeRectArray[i].Width == max_X) {
                            // 右ボーダーから探す
                            // restore attr
                            pAttr2.dgRight = pAttr.dgRight;
                            pAttr2.icvRight = pAttr.icvRight;
                            if (pAttr2.dgTop <= 0) {
                                pAttr2.dgTop = pAttr.dgTop;
                                pAttr2.icvTop = pAttr.icvTop;
                            }
                        }
                        vd.attrInfo[attrNo] = pAttr2;
                    }

                    if (mergeRectArray[i].X <= max_X &&
                        mergeRectArray[i].Y <= max_Y &&
                        mergeRectArray[i].Width >= max_X &&
                        mergeRectArray[i].Height >= max_Y) {
                        max_X = -1;
                        break;
                    }
                }


                if (max_X != -1) {
                    if (max_X != max_X2 || max_Y != max_Y2) {
                        vd.attrCount++;
                        attrNo = vd.attrCount;

                        // A copy is appended here. The Xls reader instead appends the shared
                        // object and copies it only when copying borders.
                        vd.attrInfo.Add(pAttr.CopyTo());
                    }
                    CellData pCell = new CellData();
                    pCell.pos = Seek(0, SeekOrigin.End);
                    pCell.start = new Rectangle(max_X, max_Y, max_X2, max_Y2);
                    pCell.type = bcrlfwarp ? (int)DataType.STRING_RETURN : width;

                    if (width == (int)DataType.NONE && !string.IsNullOrEmpty(formatString)) {
                        //　使用されていないセルだが、表示書式が「文字列」場合は文字列セルにする
                        pCell.type = Tools.GetDataType(formatString, width);
                    }

                    if (pCell.type == (int)DataType.STRING_RETURN && numData < 1) {
                        // 1未満の数値
                        if (width != (int)DataType.NONE || numData != 0) {
                            pCell.type = (int)DataType.ZeroOutOfRange;
                        }
                    }

                    if (pCell.type == (int)DataType.DOUBLE ||
                        pCell.type == (int)DataType.INT) {
                        string tmpFmt = formatString.Replace("\"\\\"", "\"" + new string('¥', 1) + "\"");
                        // Excel2007の保護されたシート対応表示形式修正
                        pCell.fmt = tmpFmt.Replace("\\", "");
                        if (numData < 0) {
                            pCell.sign = -1;
                        } else if (numData > 0) {
                            pCell.sign = 1;
                        } else {
                            pCell.sign = 0;
                        }
                    }

                    if (!string.IsNullOrEmpty(cellFormula)) {
                        // ExcelCreator2008の範囲名対応
                        if (vd.nameArray != null) {
                            foreach (string nameString in vd.nameArray) {
                                if (!string.IsNullOrEmpty(nameString) &&
                                    cellFormula.Contains(nameString)) {

                                    AnyRect = xlsxCore.NameRangePos(nameString);
                                    cellFormula = ReplaceCellName(cellFormula, nameString, AnyRect);
                                }
                            }
                        }
                        ExecuteFormula.Parse(cellFormula);
                        pCell.formula = cellFormula;
                        if (ExecuteFormula.ErrorNo == 0) {
                            pCell.isValidFormula = true;
                        }
                    }

                    vd.cellData.Add(pCell);
                    vd.dataCount++;
                    Write(attrNo);

                    // Same visibility test and record layout as the Xls reader, but isEmpty is set
                    // to false here.
                    if (s.Length > 0 || cellString.Length > 1 ||
                        (cellString.Length == 1 && (int)cellString[0] >= (int)' ')) {
                        Write(cellString.Length);
                        TextInfo[] textInfo = new TextInfo[1];
                        pText.text = cellString;
                        pText.isEmpty = false;
                        textInfo[0] = pText;
                        WriteTextInfo(textInfo);
                    } else {
                        Write(0);
                    }
                }
            }

            if (xBool) {
                return new Point(-1, -1);
            }

            //Data Validation
            vd.dataValidations = null;
            int dataValidationCount = xlsxCore.GetDataValidationCount();
            vd.conditionalFormattings = null;
            dataValidationCount = 0;
            dataValidationCount = xlsxCore.GetConditionalFormattingCount();
            if (dataValidationCount != 0) {
                vd.conditionalFormattings = new ConditionalFormatting[dataValidationCount];
                for (j = 0; j < dataValidationCount; j++) {
                    vd.conditionalFormattings[j] = xlsxCore.GetConditionalFormatting(j);
                    if (vd.conditionalFormattings[j] != null && vd.conditionalFormattings[j].cellPosition != null) {
                        CellPosition effectPosition = vd.conditionalFormattings[j].cellPosition;

                        ExecuteFormula executeFormula = new ExecuteFormula();
                        string formulaString = "";

                        if (cellValue == null) {
                            cellValue = new ExecuteFormula.CellValue(valueReader.CellValueDataReader);
                        }
                        executeFormula.SetCellValue(cellValue);

                        HashSet<Point> stopped = new HashSet<Point>();
                        // Rules run in ascending priority. A cell matched by a rule is excluded
                        // from later rules only when that rule's stopIfTrue is above 0, so several
                        // rules can list the same cell.
                        vd.conditionalFormattings[j].cfRules.Sort(delegate(ConditionalFormattingRule a, ConditionalFormattingRule b) {
                            return a.priority - b.priority;
                        });
                        foreach (ConditionalFormattingRule rule in vd.conditionalFormattings[j].cfRules) {
                            List<Point> list = new List<Point>();
                            // Formula rules and the four text operators (starts with, contains,
                            // ends with, does not contain) are all evaluated per cell as a formula
                            // from formula[0], using the cell's offset. For those text operators,
                            // this reader does not use ConditionalFormattingRuleResult.
                            if (rule.type == 2 ||
                                rule._operator == (int)ConditionalFormattingRule.Operator.StartsWith ||
                                rule._operator == (int)ConditionalFormattingRule.Operator.ContainsText ||
                                rule._operator == (int)ConditionalFormattingRule.Operator.EndsWith ||
                                rule._operator == (int)ConditionalFormattingRule.Operator.NotContainsText) {
                                formulaString = rule.formula[0];
                                for (int y = effectPosition.sy; y <= effectPosition.ey; y++) {
                                    for (int x = effectPosition.sx; x <= effectPosition.ex; x++) {
                                        Point key = new Point(x, y);
                                        if (!stopped.Contains(key)) {
                                            // 基点補正を行う。
                                            executeFormula.SetOffset(x - effectPosition.sx, y - effectPosition.sy);

                                            var result = executeFormula.Parse(formulaString);

                                            bool ok = false;
                                            if (executeFormula.ErrorNo == 0) {
                                                if (result.GetType() == typeof(bool) && (bool)result) {
                                                    ok = true;
                                                } else if (result.GetType() == typeof(int) && Convert.ToInt32(result) != 0) {
                                                    ok = true;
                                                } else if (result.GetType() == typeof(double) && Convert.ToDouble(result) != 0) {
                                                    ok = true;
                                                }
                                            }

                                            if (ok) {
                                                list.Add(key);
                                                if (rule.stopIfTrue > 0) {
                                                    stopped.Add(key);
                                                }
                                            }
                                        }
                                    }
                                }
                            } else {
                                for (int y = effectPosition.sy; y <= effectPosition.ey; y++) {
                                    for (int x = effectPosition.sx; x <= effectPosition.ex; x++) {
                                        Point key = new Point(x, y);
                                        if (!stopped.Contains(key)) {
                                            object value = null;
                                            if (valueReader.formulaValues != null && valueReader.formulaValues.ContainsKey(key)) {
                                                value = valueReader.formulaValues[key];
                                            } else {
                                                value = xlsxCore.Pos(x, y).Value;
                                            }
                                            // isXlsx true keeps the rule's operator code as it is.
                                            if (this.ConditionalFormattingRuleResult(value, rule, true)) {
                                                list.Add(key);
                                                if (rule.stopIfTrue > 0) {
                                                    stopped.Add(key);
                                                }
                                            }
                                        }
                                    }
                                }
                            }

                            rule.fitPosition = list.ToArray();
                        }
                    }
                }
            }

            vd.hyperlinks = null;
            dataValidationCount = 0;
            dataValidationCount = xlsxCore.GetHyperlinkCount();
            // Hyperlinks widen the range exactly as in XlsGetData.
            if (dataValidationCount != 0) {
                vd.hyperlinks = new Hyperlink[dataValidationCount];
                for (j = 0; j < dataValidationCount; j++) {
                    vd.hyperlinks[j] = xlsxCore.GetHyperlink(j);
                    if (vd.hyperlinks[j] != null && vd.hyperlinks[j].cellPosition != null) {
                        CellPosition cp = vd.hyperlinks[j].cellPosition;
                        int ex = cp.ex + 1;
                        int ey = cp.ey + 1;
                        if (this.limitCellPosition.X < 0 || ex <= this.limitCellPosition.X) {
                            if (this.limitCellPosition.Y < 0 || ey <= this.limitCellPosition.Y) {
                                if (ex > maxX) {
                                    maxX = ex;
                                }
                                if (ey > maxY) {
                                    maxY = ey;
                                }
                            }
                        }
                    }
                }

            }
            vd.widthOrg = new int[maxX];
            vd.heightOrg = new int[maxY];

            // Same filler pass as in XlsGetData: uncovered rows of columns with their own
            // attribute get an attribute number followed by a 0 length.
            j = vd.dataCount;
            aX = 0;
            for (max_X = 0; max_X < maxX; max_X++) {
                attrNo = xlsxCore.GetColXfNo(max_X);
                if (attrNo == -1) {
                    continue;
                }
                Array.Clear(vd.heightOrg, 0, vd.heightOrg.Length);

                for (k = 0; k < j; k++) {
                    CellData pt = vd.cellData[k];
                    if (pt.start.X <= max_X && pt.start.Width >= max_X) {
                        for (i = pt.start.Y; i <= Math.Min(maxY - 1, pt.start.Height); i++) {
                            vd.heightOrg[i] = 1;
                        }
                    }
                }

                for (k = 0; k < maxY; k++) {
                    if (vd.heightOrg[k] == 0) {
                        CellData pt = new CellData();
                        pt.pos = Seek(0, SeekOrigin.End);
                        pt.start = new Rectangle(max_X, k, max_X, k);
                        vd.cellData.Add(pt);
                        vd.dataCount++;
                        Write(attrNo);
                        Write(aX);
                    }
                }
            }
            return new Point(maxX, maxY);
        }

        // 読み込みデータ
        private Point XlsxGetDataOnly(Xlsx.XlsxCore xlsxCore, ViewData vd, int maxX, int maxY) {
            // Xlsx counterpart of XlsGetDataOnly. It stores raw value text, folds cells into
            // anchors without border copies, uses the same record layout with isEmpty false, and
            // sizes cellWidth and cellHeight to the range. A readIndex of 0 or less ends the loop.
            int i, k;
            bool xBool = (maxX == -1 && maxY == -1);
            int count = xlsxCore.GetMergeCellCount();
            vd.mergeRectArray = xlsxCore.GetMergeCellScope();
            Rectangle[] mergeRectArray = vd.mergeRectArray;
            CellData pCell;
            int max_X = 0;
            int max_Y = 0;
            int xMax_X2 = 0;
            int xMax_Y2 = 0;
            int width = 0;
            int high = 0;
            int attrNo = 0;
            int readIndex = 0;
            double numData = 0;

            while (true) {
                string s = "";
                string valueText = "";
                string formatString = "";
                string cellString = "";
                numData = 0;
                high = width = 0;
                xlsxCore.GetReadBin(ref max_X, ref max_Y, ref attrNo, ref s, ref width,
                    ref numData, ref high, ref cellString, readIndex, ref readIndex);
                if (readIndex <= 0) {
                    break;
                }
                TextInfo pText = new TextInfo();
                switch (width) {
                    case (int)DataType.DOUBLE:
                        pText.type = 1;
                        valueText = numData.ToString();
                        break;
                    case (int)DataType.INT:
                        pText.type = 1;
                        numData = high;
                        valueText = numData.ToString();
                        break;
                    default:
                        pText.type = 0;
                        valueText = s;
                        break;
                }


                if (limitCellPosition.X >= 0) {
                    if (max_X > limitCellPosition.X) {
                        continue;
                    }
                }
                if (limitCellPosition.Y >= 0) {
                    if (max_Y > limitCellPosition.Y) {
                        continue;
                    }
                }

                // In this reader only values widen the range.
                if (width != 0 || s.Length != 0) {
                    if (maxX <= max_X) {
                        maxX = max_X + 1;
                    }
                    if (maxY <= max_Y) {
                        maxY = max_Y + 1;
                    }
                }

                xMax_X2 = max_X;
                xMax_Y2 = max_Y;
                for (i = 0; i < count; i++) {
                    if (mergeRectArray[i].X == max_X &&
                        mergeRectArray[i].Y == max_Y) {
                        xMax_X2 = mergeRectArray[i].Width;
                        xMax_Y2 = mergeRectArray[i].Height;
                        break;
                    } else if (mergeRectArray[i].X == max_X && mergeRectArray[i].Height == max_Y ||
                                mergeRectArray[i].Y == max_Y && mergeRectArray[i].Width == max_X) {
                        k = vd.dataCount - 1;
                        while (k >= 0) {
                            pCell = vd.cellData[k];
                            if (pCell.start.X == mergeRectArray[i].X &&
                                pCell.start.Y == mergeRectArray[i].Y) {
                                break;
                            }
                            k--;
                        }
                        if (k < 0 || k >= vd.cellData.Count) {
                            continue;
                        }
                    }

                    if (mergeRectArray[i].X <= max_X &&
                        mergeRectArray[i].Y <= max_Y &&
                        mergeRectArray[i].Width >= max_X &&
                        mergeRectArray[i].Height >= max_Y) {
                        max_X = -1;
                        break;
                    }
                }


                if (max_X != -1) {
                    pCell = new CellData();
                    pCell.pos = Seek(0, SeekOrigin.End);
                    pCell.start = new Rectangle(max_X, max_Y, xMax_X2, xMax_Y2);
                    pCell.type = width;

                    if (width == (int)DataType.NONE && !string.IsNullOrEmpty(formatString)) {
                        //　使用されていないセルだが、表示書式が「文字列」場合は文字列セルにする
                        pCell.type = Tools.GetDataType(formatString, width);
                    }

                    if (pCell.type == (int)DataType.STRING_RETURN && numData < 1) {
                        // 1未満の数値
                        if (width != (int)DataType.NONE || numData != 0) {
                            pCell.type = (int)DataType.ZeroOutOfRange;
                        }
                    }
                    if (pCell.type == (int)DataType.DOUBLE ||
                        pCell.type == (int)DataType.INT) {
                        string tmpFmt = formatString.Replace("\"\\\"", "\"" + new string('¥', 1) + "\"");
                        // Excel2007の保護されたシート対応表示形式修正
                        pCell.fmt = tmpFmt.Replace("\\", "");
                        if (numData < 0) {
                            pCell.sign = -1;
                        } else if (numData > 0) {
                            pCell.sign = 1;
                        } else {
                            pCell.sign = 0;
                        }
                    }
                    vd.cellData.Add(pCell);
                    vd.dataCount++;
                    Write(attrNo);

                    if (s.Length > 0 || valueText.Length > 1 ||
                        (valueText.Length == 1 && valueText[0] >= ' ')) {
                        Write(valueText.Length);
                        TextInfo[] textInfo = new TextInfo[1];
                        pText.text = valueText;
                        pText.isEmpty = false;
                        textInfo[0] = pText;
                        WriteTextInfo(textInfo);
                    } else {
                        Write(0);
                    }
                }
            }
            vd.cellWidth = new int[maxX];
            vd.cellHeight = new int[maxY];
            if (xBool) {
                return new Point(-1, -1);
            }
            return new Point(maxX, maxY);
        }

        /// <summary>
        /// Decides whether one cell value meets a rule that has no formula. Xls codes 1 to 8 are
        /// first mapped to the operator enum: between, not between, equal, not equal, greater,
        /// less, greater or equal, less or equal. Xlsx codes are used as they are. A null value
        /// never matches. Text operators compare value.ToString() with formula[0] through String
        /// methods, so == and != are ordinal and case-sensitive.
        /// </summary>
        private bool ConditionalFormattingRuleResult(object value, ConditionalFormattingRule rule, bool isXlsx) {
            int iOperator = rule._operator;
            if (!isXlsx) {
                switch (iOperator) {
                    case 1:
                        iOperator = (int)ConditionalFormattingRule.Operator.xlcfBetween;
                        break;
                    case 2:
                        iOperator = (int)ConditionalFormattingRule.Operator.xlcfNotBetween;
                        break;
                    case 3:
                        iOperator = (int)ConditionalFormattingRule.Operator.EqualsText;
                        break;
                    case 4:
                        iOperator = (int)ConditionalFormattingRule.Operator.xlcfNotEqual;
                        break;
                    case 5:
                        iOperator = (int)ConditionalFormattingRule.Operator.xlcfGreater;
                        break;
                    case 6:
                        iOperator = (int)ConditionalFormattingRule.Operator.xlcfLess;
                        break;
                    case 7:
                        iOperator = (int)ConditionalFormattingRule.Operator.xlcfGreaterEqual;
                        break;
                    case 8:
                        iOperator = (int)ConditionalFormattingRule.Operator.xlcfLessEqual;
                        break;
                }
            }

            bool ret = false;
            if (value != null) {
                string data = value.ToString();
                switch (iOperator) {
                    case (int)ConditionalFormattingRule.Operator.StartsWith:
                        ret = data.StartsWith(rule.formula[0]);
                        break;
                    case (int)ConditionalFormattingRule.Operator.ContainsText:
                        ret = data.Contains(rule.formula[0]);
                        break;
                    case (int)ConditionalFormattingRule.Operator.EndsWith:
                        ret = data.EndsWith(rule.formula[0]);
                        break;
                    case (int)ConditionalFormattingRule.Operator.NotContainsText:
                        ret = !data.Contains(rule.formula[0]);
                        break;
                    case (int)ConditionalFormattingRule.Operator.EqualsText:
                        ret = data == rule.formula[0];
                        break;
                    case (int)ConditionalFormattingRule.Operator.xlcfNotEqual:
                        ret = data != rule.formula[0];
                        break;
                    case (int)ConditionalFormattingRule.Operator.xlcfBetween:
                    case (int)ConditionalFormattingRule.Operator.xlcfNotBetween:
                    case (int)ConditionalFormattingRule.Operator.xlcfGreater:
                    case (int)ConditionalFormattingRule.Operator.xlcfGreaterEqual:
                    case (int)ConditionalFormattingRule.Operator.xlcfLess:
                    case (int)ConditionalFormattingRule.Operator.xlcfLessEqual:
                        double doubleFormulaA = 0;
                        double doubleFormulaB = 0;
                        double doubleValue = 0;
                        // Numeric operators need formula[0] and the value to parse as doubles
                        // under the current culture; if either fails, the rule does not match.
                        // formula[1] is optional and stays 0 when absent or unparsable. Between is
                        // inclusive, and the default branch, reached only by not between, is true
                        // strictly outside. Example: between 10 and 20 with value 20 matches, not
                        // between 10 and 20 with value 20 does not, and value "abc" matches
                        // neither.
                        ret = true;
                        ret &= double.TryParse(rule.formula[0], out doubleFormulaA);
                        if (rule.formula.Length >= 2) {
                            double.TryParse(rule.formula[1], out doubleFormulaB);
                        }
                        ret &= double.TryParse(value.ToString(), out doubleValue);
                        if (ret) {
                            switch (iOperator) {
                                case (int)ConditionalFormattingRule.Operator.xlcfBetween:
                                    ret = doubleFormulaA <= doubleValue && doubleFormulaB >= doubleValue;
                                    break;
                                case (int)ConditionalFormattingRule.Operator.xlcfGreater:
                                    ret = doubleValue > doubleFormulaA;
                                    break;
                                case (int)ConditionalFormattingRule.Operator.xlcfGreaterEqual:
                                    ret = doubleValue >= doubleFormulaA;
                                    break;
                                case (int)ConditionalFormattingRule.Operator.xlcfLess:
                                    ret = doubleValue < doubleFormulaA;
                                    break;
                                case (int)ConditionalFormattingRule.Operator.xlcfLessEqual:
                                    ret = doubleValue <= doubleFormulaA;
                                    break;
                                default:
                                    ret = doubleFormulaA > doubleValue || doubleFormulaB < doubleValue;
                                    break;
                            }
                        }

                        break;
                }
            }
            return ret;
        }

        /// <summary>
        /// Sorts names longest first and, at equal length, in descending ordinal order, with nulls
        /// last. Example: A, ABC, AB, ABD sorts to ABD, ABC, AB, A.
        /// </summary>
        private class NameComparer : IComparer<string> {
            public int Compare(string item1, string item2) {
                if (item1 == null || item2 == null) {
                    if (item1 != null) {
                        return -1;
                    }
                    if (item2 != null) {
                        return 1;
                    }
                    return 0;
                } else if (item1.Length != item2.Length) {
                    return (item2.Length - item1.Length);
                }

                return String.Compare(item2, item1, StringComparison.Ordinal);
            }
        }

        /// <summary>
        /// Supplies cell values to the formulas of conditional formats. Computed formula results
        /// win; otherwise it returns the core's value at (column, row) on the current sheet. The
        /// sheet name is ignored, and the lookup always reports success, even when the value is
        /// null.
        /// </summary>
        private sealed class XlsValueReader {
            public Dictionary<Point, object> formulaValues;
            public Xls.XlsCore xlsCore;

            public bool CellValueDataReader(string sheetName, int column, int row, out object value) {
                value = null;

                Point key = new Point(column, row);
                if (this.formulaValues != null && this.formulaValues.ContainsKey(key)) {
                    value = this.formulaValues[key];
                } else {
                    value = xlsCore.Pos(column, row).Value;
                }

                return true;
            }
        }

        /// <summary>
        /// Supplies cell values while CalcateFormula solves formulas. formulaStrings is the same
        /// list CalcateFormula shrinks, so a cell whose formula is still pending is refused with
        /// false, and it becomes readable once its formula is solved or dropped.
        /// </summary>
        private sealed class XlsFormulaReader {
            public XlsValueReader valueReader;
            public List<CellPosition> formulaStrings;
            public string currentSheetName;
            public int currentSheetNo;

            public bool FormulaStringDataReader(string sheetName, int column, int row, out object value) {
                value = null;
                CellPosition pos;
                int count = this.formulaStrings.Count;

                // A reference to another sheet switches the core to that sheet by name for one
                // read, then back to currentSheetNo whether or not the sheet was found; an unknown
                // sheet returns false. The name test is case-sensitive, so the current sheet's
                // name in different casing is treated as another sheet.
                if (string.IsNullOrEmpty(sheetName) == false &&
                    this.currentSheetName != sheetName) {
                    bool ok = false;
                    int sheetNo = this.valueReader.xlsCore.SheetNo2(sheetName);
                    if (sheetNo > -1) {
                        ok = true;
                        this.valueReader.xlsCore.SheetNo = sheetNo;
                        value = this.valueReader.xlsCore.Pos(column, row).Value;
                    }
                    this.valueReader.xlsCore.SheetNo = this.currentSheetNo;

                    return ok;
                }

                // The formula being evaluated is itself still in the list, so a reference to its
                // own cell is refused as well.
                for (int i = count - 1; i >= 0; i--) {
                    pos = this.formulaStrings[i];
                    if (pos.sx == column &&
                        pos.sy == row) {
                        return false;
                    }
                }

                Point key = new Point(column, row);
                if (this.valueReader.formulaValues.ContainsKey(key)) {
                    value = this.valueReader.formulaValues[key];
                } else {
                    value = this.valueReader.xlsCore.Pos(column, row).Value;
                    // Empty cells on the current sheet read as an empty string, whereas
                    // XlsValueReader can return null.
                    if (value == null) {
                        value = "";
                    }
                }

                return true;
            }
        }

        /// <summary>
        /// Xlsx counterpart of XlsValueReader, with the same rules: computed results first, the
        /// sheet name ignored, and always true.
        /// </summary>
        private sealed class XlsxValueReader {
            public Dictionary<Point, object> formulaValues;
            public Xlsx.XlsxCore xlsxCore;

            public bool CellValueDataReader(string sheetName, int column, int row, out object value) {
                value = null;

                Point key = new Point(column, row);
                if (this.formulaValues != null && this.formulaValues.ContainsKey(key)) {
                    value = this.formulaValues[key];
                } else {
                    value = xlsxCore.Pos(column, row).Value;
                }

                return true;
            }
        }

        /// <summary>
        /// Xlsx counterpart of XlsFormulaReader: other sheets are read by switching SheetNo for one
        /// read, pending formulas are refused, and a null value becomes an empty string.
        /// </summary>
        private sealed class XlsxFormulaReader {
            public XlsxValueReader valueReader;
            public List<CellPosition> formulaStrings;
            public string currentSheetName;
            public int currentSheetNo;

            public bool FormulaStringDataReader(string sheetName, int column, int row, out object value) {
                value = null;
                CellPosition pos;
                int count = this.formulaStrings.Count;

                if (string.IsNullOrEmpty(sheetName) == false &&
                    this.currentSheetName != sheetName) {
                    bool ok = false;
                    int sheetNo = this.valueReader.xlsxCore.SheetNo2(sheetName);
                    if (sheetNo > -1) {
                        ok = true;
                        this.valueReader.xlsxCore.SheetNo = sheetNo;
                        value = this.valueReader.xlsxCore.Pos(column, row).Value;
                    }
                    this.valueReader.xlsxCore.SheetNo = this.currentSheetNo;

                    return ok;
                }

                for (int i = count - 1; i >= 0; i--) {
                    pos = this.formulaStrings[i];
                    if (pos.sx == column &&
                        pos.sy == row) {
                        return false;
                    }
                }

                Point key = new Point(column, row);
                if (this.valueReader.formulaValues.ContainsKey(key)) {
                    value = this.valueReader.formulaValues[key];
                } else {
                    value = this.valueReader.xlsxCore.Pos(column, row).Value;
                    if (value == null) {
                        value = "";
                    }
                }

                return true;
            }
        }
    }
}
