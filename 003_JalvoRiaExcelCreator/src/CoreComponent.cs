/*
 * Puts two spreadsheet engines, one for xlsx and one for xls, behind one internal facade. The
 * constructor builds both engines up front. The fileType field, set through ExcelFileType, decides
 * which engine each call goes to, and it is read fresh on every call, so it must match the book
 * that is being created or opened for the whole time that book is in use. Most members only pick
 * an engine and forward the call. Keyword, VarInsertMode and TemporaryPath are written to both
 * engines. Many xlsx-only members do nothing when the type is xls. Shape styling is collected in
 * two per-format draw-value objects: the style setters fill them, and AddImage, AddLine, AddShape
 * and AddTextBox pass them to the engine.
 */
using System;
using System.IO;
using System.Drawing;

namespace JalvoRia.ExcelCreator {
  /// <summary>
  /// Owns both engine instances for its whole lifetime and releases them together in Dispose,
  /// whichever file type was in use.
  /// </summary>
  internal class CoreComponent : IDisposable {

    /// <summary>
    /// Created once in the constructor and not reassigned in this class. Dispatch reaches it only
    /// when fileType is Xlsx, but it is still disposed in every case.
    /// </summary>
    private Xlsx.XlsxCore xlsxCore;
    private Xls.XlsCore xlsCore;

    // Flag: Has Dispose already been called? 
    protected bool disposed = false;

    /// <summary>
    /// Starts as Xlsx, so an instance that never has ExcelFileType set sends every dispatched call
    /// to the xlsx engine. Switching it later does not move any state between the engines.
    /// </summary>
    private ExcelFileType fileType = ExcelFileType.Xlsx;

    /// <summary>
    /// Buffered shape styling for xlsx. It persists across calls, so a LineColor or FillColor set
    /// before one AddShape still applies to the next shape until it is overwritten or
    /// InitXlsxDrawValue resets it.
    /// </summary>
    private Xlsx.DrawValue xlsxDrawValue = new Xlsx.DrawValue();
    /// <summary>
    /// Buffered shape styling for xls. It holds fields that are already converted to the xls
    /// encoding by the style setters (for example arrow style and size split apart), so it is not
    /// interchangeable with xlsxDrawValue.
    /// </summary>
    private Xls.DrawValue xlsDrawValue = new Xls.DrawValue();
 
    public CoreComponent() {
      // Both engines are built eagerly with the same constructor argument, whatever file type will
      // later be chosen, so the cost of both is paid even when only one is used.
      xlsxCore = new Xlsx.XlsxCore(800912677);
      xlsCore = new Xls.XlsCore(800912677);
      // The draw values are reset only after both engines exist. The reset methods themselves
      // touch only the draw-value objects, not the engines.
      InitXlsxDrawValue();
      InitXlsDrawValue();
    }

    // Implement IDisposable.
    // Do not make this method virtual.
    // A derived class should not be able to override this method.
    public void Dispose() {
      // Runs the shared cleanup path with disposing set to true, so both engines are disposed
      // before finalization is suppressed.
      Dispose(true);
      // This object will be cleaned up by the Dispose method.
      // Therefore, you should call GC.SupressFinalize to
      // take this object off the finalization queue 
      // and prevent finalization code for this object
      // from executing a second time.
      GC.SuppressFinalize(this);
    }

    // Dispose(bool disposing) executes in two distinct scenarios.
    // If disposing equals true, the method has been called directly
    // or indirectly by a user's code. Managed and unmanaged resources
    // can be disposed.
    // If disposing equals false, the method has been called by the 
    // runtime from inside the finalizer and you should not reference 
    // other objects. Only unmanaged resources can be disposed.
    protected virtual void Dispose(bool disposing) {
      // Check to see if Dispose has already been called.
      if(!this.disposed) {
        // If disposing equals true, dispose all managed 
        // and unmanaged resources.
        if(disposing) {
          // Both engines are disposed even though only one was ever active. Because of the
          // disposed flag, a second Dispose call does not reach these lines again.
          xlsxCore.Dispose();
          xlsCore.Dispose();
        }
        // Indicate that the instance has been disposed.
        disposed = true;
      }
    }

    /// <summary>
    /// Resets the xlsx shape defaults: no line colour, weight, style or arrows, and a white fill
    /// that is switched off by isNoFill. It is called from the constructor and can be called again
    /// to drop styling left over from earlier shapes.
    /// </summary>
    internal void InitXlsxDrawValue() {
      xlsxDrawValue.lineColor    = 0;
      xlsxDrawValue.lineWeight   = 0;
      xlsxDrawValue.lineStyle    = 0;
      xlsxDrawValue.arrowTypeS   = 0;
      xlsxDrawValue.arrowTypeE   = 0;
      // The fill colour is stored, but with isNoFill true it stays inert until the FillColor
      // setter clears isNoFill.
      xlsxDrawValue.fillColor    = Color.White.ToArgb();
      xlsxDrawValue.fontName     = "";
      xlsxDrawValue.fontPoint    = 1100;
      xlsxDrawValue.fontColor    = 0;
      xlsxDrawValue.fontStyle    = 0;
      xlsxDrawValue.fontULine    = 0;
      xlsxDrawValue.textAnchor   = 0;
      xlsxDrawValue.textVertical = 0;
      xlsxDrawValue.textAlign    = 0;
      xlsxDrawValue.isNoFill     = true;
      xlsxDrawValue.islnNoFill   = false;
    }

    /// <summary>
    /// Resets the xls shape defaults. These differ from the xlsx ones: there is a default line
    /// colour and weight, a named font, an anchor of 1, and fill enabled with colour 0.
    /// </summary>
    internal void InitXlsDrawValue() {
      // The top byte of this default is 8, which is the same marker that the LineColor and
      // FillColor setters leave unmasked for xls, so this value already has the form those setters
      // produce.
      xlsDrawValue.lineColor   = 0x08000040;
      xlsDrawValue.lineWeight  = 9525;
      xlsDrawValue.lineStyle   = 0;
      xlsDrawValue.arrowStyleS = 0;
      xlsDrawValue.arrowSizeS  = 0;
      xlsDrawValue.arrowStyleE = 0;
      xlsDrawValue.arrowSizeE  = 0;
      xlsDrawValue.fillColor   = 0;
      xlsDrawValue.fontName    = "MS UI Gothic";
      xlsDrawValue.fontPoint   = 1100;
      xlsDrawValue.fontColor   = 0x70000000;
      xlsDrawValue.fontStyle   = 0;
      xlsDrawValue.fontULine   = 0;
      xlsDrawValue.textAnchor  = 1;
      xlsDrawValue.textVertical= 0;
      // This default lies outside the values 1 to 4 that the TextAlign setter writes for xls, so
      // it stays in effect only until TextAlign is set.
      xlsDrawValue.textAlign   = 0xFFFF;
      xlsDrawValue.isNoFill    = false;
      xlsDrawValue.islnNoFill  = false;
    }

    /// <summary>
    /// Selects the engine for every later dispatched call. Set it before CreateBook, CreateBookEx
    /// or any OpenBook call so that later calls reach the engine that holds the book.
    /// </summary>
    internal ExcelFileType ExcelFileType {
      set {
        this.fileType = value;
      }
      get {
        return this.fileType;
      }
    }

    /// <summary>
    /// Exposes the raw xlsx engine whatever fileType says, so callers using it bypass the dispatch
    /// in this class.
    /// </summary>
    public Xlsx.XlsxCore XlsxCore {
      get {
        return xlsxCore;
      }
    }

    public Xls.XlsCore XlsCore {
      get {
        return xlsCore;
      }
    }

    /// <summary>
    /// Goes only to the engine that is active at the time of the call. If the file type is switched
    /// afterwards, the other engine does not receive this timeout.
    /// </summary>
    internal uint WaitTimeout {
      set {
        if(fileType == ExcelFileType.Xlsx) {
          this.xlsxCore.WaitTimeout = value;
        }
        else {
          this.xlsCore.WaitTimeout = value;
        }
      }
    }

    /// <summary>
    /// Forwards a cell reference to the active engine. The cell/position state it sets is held
    /// inside that engine, and the value and format members below act on it.
    /// </summary>
    internal void Cell(string _cell) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.Cell(_cell);
      }
      else {
        xlsCore.Cell(_cell);
      }
    }

    /// <summary>
    /// Same as Cell(string), but also forwards the two extra coordinates cx and cy unchanged.
    /// </summary>
    internal void Cell(string _cell, int cx, int cy) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.Cell(_cell, cx, cy);
      }
      else {
        xlsCore.Cell(_cell, cx, cy);
      }
    }

    /// <summary>
    /// Sets the active engine's current position. FormattedString later reads that position back
    /// through GetCurrentPos.
    /// </summary>
    internal void Pos(int sx, int sy) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.Pos(sx, sy);
      }
      else {
        xlsCore.Pos(sx, sy);
      }
    }

    internal void Pos(int sx, int sy, int ex, int ey) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.Pos(sx, sy, ex, ey);
      }
      else {
        xlsCore.Pos(sx, sy, ex, ey);
      }
    }

    /// <summary>
    /// Single-row form: forwards a count of 1, so RowDelete(sy) behaves like RowDelete(sy, 1).
    /// </summary>
    internal void RowDelete(int sy) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.RowDelete(sy, 1);
      }
      else {
        xlsCore.RowDelete(sy, 1);
      }
    }
    
    internal void RowDelete(int sy, int count) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.RowDelete(sy, count);
      }
      else {
        xlsCore.RowDelete(sy, count);
      }
    }

    /// <summary>
    /// Table row deletion exists only for xlsx. When the type is xls the call returns without doing
    /// anything and without reporting an error.
    /// </summary>
    internal void TableRowDelete(int sy) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.TableRowDelete(sy, 1);
      }
    }
    
    internal void TableRowDelete(int sy, int count) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.TableRowDelete(sy, count);
      }
    }

    /// <summary>
    /// Single-row form of RowClear; it forwards a count of 1.
    /// </summary>
    internal void RowClear(int sy) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.RowClear(sy, 1);
      }
      else {
        xlsCore.RowClear(sy, 1);
      }
    }

    internal void RowClear(int sy, int count) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.RowClear(sy, count);
      }
      else {
        xlsCore.RowClear(sy, count);
      }
    }

    /// <summary>
    /// Single-row form of RowInsert; it forwards a count of 1.
    /// </summary>
    internal void RowInsert(int sy) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.RowInsert(sy, 1);
      }
      else {
        xlsCore.RowInsert(sy, 1);
      }
    }

    internal void RowInsert(int sy, int count) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.RowInsert(sy, count);
      }
      else {
        xlsCore.RowInsert(sy, count);
      }
    }

    /// <summary>
    /// Inserts one blank row at sy and then calls RowPaste on that same index. The order matters:
    /// pasting before the insert would write over the existing row sy instead of the new one.
    /// </summary>
    internal void RowInsertCopied(int sy) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.RowInsert(sy, 1);
        xlsxCore.RowPaste(sy);
      }
      else {
        xlsCore.RowInsert(sy, 1);
        xlsCore.RowPaste(sy);
      }
    }

    /// <summary>
    /// First inserts count rows in one call, then pastes into each new row in turn. For example, sy
    /// 5 and count 3 inserts rows at 5, then pastes into 5, 6 and 7. With a count of 0 or less the
    /// loop body never runs.
    /// </summary>
    internal void RowInsertCopied(int sy, int count) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.RowInsert(sy, count);
        for(int i = 0; i < count; i++) {
          xlsxCore.RowPaste(sy + i);
        }
      }
      else {
        xlsCore.RowInsert(sy, count);
        for(int i = 0; i < count; i++) {
          xlsCore.RowPaste(sy + i);
        }
      }
    }

    /// <summary>
    /// xlsx-only; when the type is xls nothing happens.
    /// </summary>
    internal void TableRowInsert(int sy) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.TableRowInsert(sy, 1);
      }
    }

    internal void TableRowInsert(int sy, int count) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.TableRowInsert(sy, count);
      }
    }

    /// <summary>
    /// Single-argument form: forwards -1 as the second argument, leaving it to the engine to decide
    /// what that means, rather than passing an explicit destination row.
    /// </summary>
    internal void RowCopy(int sy) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.RowCopy(sy, -1);
      }
      else {
        xlsCore.RowCopy(sy, -1);
      }
    }

    internal void RowCopy(int sy, int dy) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.RowCopy(sy, dy);
      }
      else {
        xlsCore.RowCopy(sy, dy);
      }
    }

    /// <summary>
    /// Pastes at row dy in the active engine. RowInsertCopied relies on this after inserting rows.
    /// </summary>
    internal void RowPaste(int dy) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.RowPaste(dy);
      }
      else {
        xlsCore.RowPaste(dy);
      }
    }

    /// <summary>
    /// Single-column form of ColumnDelete; it forwards a count of 1.
    /// </summary>
    internal void ColumnDelete(int sx) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.ColumnDelete(sx, 1);
      }
      else {
        xlsCore.ColumnDelete(sx, 1);
      }
    }

    internal void ColumnDelete(int sx, int count) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.ColumnDelete(sx, count);
      }
      else {
        xlsCore.ColumnDelete(sx, count);
      }
    }

    /// <summary>
    /// Single-column form of ColumnClear; it forwards a count of 1.
    /// </summary>
    internal void ColumnClear(int sx) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.ColumnClear(sx, 1);
      }
      else {
        xlsCore.ColumnClear(sx, 1);
      }
    }

    internal void ColumnClear(int sx, int count) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.ColumnClear(sx, count);
      }
      else {
        xlsCore.ColumnClear(sx, count);
      }
    }

    /// <summary>
    /// Single-column form of ColumnInsert; it forwards a count of 1.
    /// </summary>
    internal void ColumnInsert(int sx) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.ColumnInsert(sx, 1);
      }
      else {
        xlsCore.ColumnInsert(sx, 1);
      }
    }

    internal void ColumnInsert(int sx, int count) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.ColumnInsert(sx, count);
      }
      else {
        xlsCore.ColumnInsert(sx, count);
      }
    }

    /// <summary>
    /// Column version of RowInsertCopied: inserts one column at sx, then pastes into it. The insert
    /// must come first so that the paste lands on the new column.
    /// </summary>
    internal void ColumnInsertCopied(int sx) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.ColumnInsert(sx, 1);
        xlsxCore.ColumnPaste(sx);
      }
      else {
        xlsCore.ColumnInsert(sx, 1);
        xlsCore.ColumnPaste(sx);
      }
    }

    /// <summary>
    /// Inserts count columns, then pastes into sx, sx+1, …, sx+count-1. For example, sx 2 and count
    /// 2 pastes into columns 2 and 3.
    /// </summary>
    internal void ColumnInsertCopied(int sx, int count) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.ColumnInsert(sx, count);
        for(int i = 0; i < count; i++) {
          xlsxCore.ColumnPaste(sx + i);
        }
      }
      else {
        xlsCore.ColumnInsert(sx, count);
        for(int i = 0; i < count; i++) {
          xlsCore.ColumnPaste(sx + i);
        }
      }
    }

    /// <summary>
    /// Forwards -1 as the second argument, mirroring RowCopy(int).
    /// </summary>
    internal void ColumnCopy(int sx) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.ColumnCopy(sx, -1);
      }
      else {
        xlsCore.ColumnCopy(sx, -1);
      }
    }

    internal void ColumnCopy(int sx, int dx) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.ColumnCopy(sx, dx);
      }
      else {
        xlsCore.ColumnCopy(sx, dx);
      }
    }

    internal void ColumnPaste(int dx) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.ColumnPaste(dx);
      }
      else {
        xlsCore.ColumnPaste(dx);
      }
    }

    /// <summary>
    /// The parameterless form defaults to MaxEndPoint.Column. Note that MaxArea() defaults to Row
    /// instead, so the two default forms are not symmetric.
    /// </summary>
    internal Point MaxData() {
      Point point;
      if(fileType == ExcelFileType.Xlsx) {
        point = xlsxCore.MaxData(MaxEndPoint.Column);
      }
      else {
        point = xlsCore.MaxData(MaxEndPoint.Column);
      }
      return point;
    }

    internal Point MaxData(MaxEndPoint point) {
      Point sp;
      if(fileType == ExcelFileType.Xlsx) {
        sp = xlsxCore.MaxData(point);
      }
      else {
        sp = xlsCore.MaxData(point);
      }
      return sp;
    }

    /// <summary>
    /// The parameterless form defaults to MaxEndPoint.Row, unlike MaxData(), which defaults to
    /// Column.
    /// </summary>
    internal Point MaxArea() {
      Point point;
      if(fileType == ExcelFileType.Xlsx) {
        point = xlsxCore.MaxArea(MaxEndPoint.Row);
      }
      else {
        point = xlsCore.MaxArea(MaxEndPoint.Row);
      }
      return point;
    }

    internal Point MaxArea(MaxEndPoint point) {
      Point sp;
      if(fileType == ExcelFileType.Xlsx) {
        sp = xlsxCore.MaxArea(point);
      }
      else {
        sp = xlsCore.MaxArea(point);
      }
      return sp;
    }

    /// <summary>
    /// Returns the active engine's answer; the other engine is not consulted.
    /// </summary>
    internal bool VarCheck(string varName) {
      if(fileType == ExcelFileType.Xlsx) {
        return xlsxCore.VarCheck(varName);
      }
      else {
        return xlsCore.VarCheck(varName);
      }
    }

    /// <summary>
    /// Returns the position the active engine reports for the index-th occurrence of varName.
    /// Everything about the lookup lives in the engine.
    /// </summary>
    internal Point VarNamePos(string varName, int index) {
      Point point;
      if(fileType == ExcelFileType.Xlsx) {
        point = xlsxCore.VarNamePos(varName, index);
      }
      else {
        point = xlsCore.VarNamePos(varName, index);
      }
      return point;
    }

    internal string[] RangeNames() {
      if(fileType == ExcelFileType.Xlsx) {
        return xlsxCore.RangeNames();
      }
      else {
        return xlsCore.RangeNames();
      }
    }

    /// <summary>
    /// Forwards the name lookup and returns the active engine's Point unchanged.
    /// </summary>
    internal Point NamePos(string cellName) {
      Point point;
      if(fileType == ExcelFileType.Xlsx) {
        point = xlsxCore.NamePos(cellName);
      }
      else {
        point = xlsCore.NamePos(cellName);
      }
      return point;
    }

    /// <summary>
    /// Returns the active engine's array of rectangles for the name unchanged.
    /// </summary>
    internal Rectangle[] NameRangePos(string cellName) {
      if(fileType == ExcelFileType.Xlsx) {
        return xlsxCore.NameRangePos(cellName);
      }
      else {
        return xlsCore.NameRangePos(cellName);
      }
    }

    /// <summary>
    /// Rectangles are passed through without checks or conversion. Both engines receive the same
    /// Rectangle form, so callers need not adapt them per format.
    /// </summary>
    internal void ModifyRange(string cellName, Rectangle oldArea, Rectangle newArea) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.ModifyRange(cellName, oldArea, newArea);
      }
      else {
        xlsCore.ModifyRange(cellName, oldArea, newArea);
      }
    }

    internal void DeleteRange(string cellName, Rectangle rc) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.DeleteRange(cellName, rc);
      }
      else {
        xlsCore.DeleteRange(cellName, rc);
      }
    }

    internal void AppendRange(string cellName, Rectangle rc) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.AppendRange(cellName, rc);
      }
      else {
        xlsCore.AppendRange(cellName, rc);
      }
    }

    /// <summary>
    /// Forwards the name and index to the active engine.
    /// </summary>
    internal void DeleteName(string cellName, int index) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.DeleteName(cellName, index);
      }
      else {
        xlsCore.DeleteName(cellName, index);
      }
    }
    internal int GetMergeCellCount() {
      if(fileType == ExcelFileType.Xlsx) {
        return xlsxCore.GetMergeCellCount();
      }
      else {
        return xlsCore.GetMergeCellCount();
      }
    }

    internal Rectangle[] GetMergeCellScope() {
      if(fileType == ExcelFileType.Xlsx) {
        return xlsxCore.GetMergeCellScope();
      }
      else {
        return xlsCore.GetMergeCellScope();
      }
    }

    /// <summary>
    /// Returns the sheet name the active engine reports for sheetNo.
    /// </summary>
    internal string SheetName2(int sheetNo) {
      if(fileType == ExcelFileType.Xlsx) {
        return xlsxCore.SheetName2(sheetNo);
      }
      else {
        return xlsCore.SheetName2(sheetNo);
      }
    }

    /// <summary>
    /// Write-only and sent to both engines in one chained assignment, so the value holds whichever
    /// engine fileType selects later.
    /// </summary>
    internal string Keyword {
      set {
        xlsxCore.Keyword = xlsCore.Keyword = value;
      }
    }

    /// <summary>
    /// Reverse of SheetName2: returns the sheet number the active engine reports for a name.
    /// </summary>
    internal int SheetNo2(string sheetName) {
      if(fileType == ExcelFileType.Xlsx) {
        return xlsxCore.SheetNo2(sheetName);
      }
      else {
        return xlsCore.SheetNo2(sheetName);
      }
    }

    /// <summary>
    /// Forwards the closeMode flag to the active engine.
    /// </summary>
    internal void CloseBook(bool closeMode) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.CloseBook(closeMode);
      }
      else {
        xlsCore.CloseBook(closeMode);
      }
    }

    /// <summary>
    /// Write-only, and changes the current sheet of the active engine. AddLine, AddShape and
    /// AddTextBox use it for xlsx, so their sheetNo argument persists after they return.
    /// </summary>
    internal int SheetNo {
      set {
        if(fileType == ExcelFileType.Xlsx) {
          xlsxCore.SheetNo = value;
        }
        else {
          xlsCore.SheetNo = value;
        }
      }
    }

    /// <summary>
    /// Applies only to xls; when the type is xlsx the value is dropped.
    /// </summary>
    public string RefSheet {
      set {
        if(fileType == ExcelFileType.Xls) {
          xlsCore.RefSheet = value;
        }
      }
    }

    /// <summary>
    /// Reads or writes the sheet name through whichever engine is active.
    /// </summary>
    internal string SheetName {
      get {
        if(fileType == ExcelFileType.Xlsx) {
          return xlsxCore.SheetName;
        }
        else {
          return xlsCore.SheetName;
        }
      }
      set {
        if(fileType == ExcelFileType.Xlsx) {
          xlsxCore.SheetName = value;
        }
        else {
          xlsCore.SheetName = value;
        }
      }
    }

    /// <summary>
    /// xlsx-only; when the type is xls nothing is stored.
    /// </summary>
    internal bool ImageFileNonDeleteMode {
      set {
        if(fileType == ExcelFileType.Xlsx) {
          xlsxCore.ImageFileNonDeleteMode = value;
        }
      }
    }

    /// <summary>
    /// xlsx-only; when the type is xls nothing is stored.
    /// </summary>
    internal bool InitFormulaAnswer {
      set {
        if(fileType == ExcelFileType.Xlsx) {
          xlsxCore.InitFormulaAnswer = value;
        }
      }
    }

    /// <summary>
    /// xlsx-only; when the type is xls nothing is stored.
    /// </summary>
    internal bool FullCalcOnload {
      set {
        if(fileType == ExcelFileType.Xlsx) {
          xlsxCore.FullCalcOnload = value;
        }
      }
    }

    /// <summary>
    /// Forwards the sheet count and insert position to the active engine.
    /// </summary>
    internal void AddSheet(int sheetCount, int insertPosition) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.AddSheet(sheetCount, insertPosition);

      }
      else {
        xlsCore.AddSheet(sheetCount, insertPosition);
      }
    }

    internal void DeleteSheet(int sheetNo, int deleteCount) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.DeleteSheet(sheetNo, deleteCount);
      }
      else {
        xlsCore.DeleteSheet(sheetNo, deleteCount);
      }
    }

    internal void CopySheet(int sheetNo, int insertPosition, string sheetName) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.CopySheet(sheetNo, insertPosition, sheetName);
      }
      else {
        xlsCore.CopySheet(sheetNo, insertPosition, sheetName);
      }
    }

    /// <summary>
    /// Forwards all four arguments unchanged to the active engine.
    /// </summary>
    internal void RowCopyEx(int sheetNo, int sy, int dy, int count) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.RowCopyEx(sheetNo, sy, dy, count);
      }
      else {
        xlsCore.RowCopyEx(sheetNo, sy, dy, count);
      }
    }

    /// <summary>
    /// Both counts are ref parameters filled in by the active engine. Callers should read them only
    /// after this returns.
    /// </summary>
    internal void GetBreakCount(ref int vCount, ref int hCount) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.GetBreakCount(ref vCount, ref hCount);
      }
      else {
        xlsCore.GetBreakCount(ref vCount, ref hCount);
      }
    }

    /// <summary>
    /// Read-only count reported by the active engine.
    /// </summary>
    internal int SheetCount {
      get {
        if(fileType == ExcelFileType.Xlsx) {
          return xlsxCore.SheetCount;
        }
        else {
          return xlsCore.SheetCount;
        }
      }
    }

    /// <summary>
    /// Reads or writes the active sheet through whichever engine is active.
    /// </summary>
    internal int ActiveSheet {
      get {
        if(fileType == ExcelFileType.Xlsx) {
          return xlsxCore.ActiveSheet;
        }
        else {
          return xlsCore.ActiveSheet;
        }
      }
      set {
        if(fileType == ExcelFileType.Xlsx) {
          xlsxCore.ActiveSheet = value;
        }
        else {
          xlsCore.ActiveSheet = value;
        }
      }
    }

    internal string DefaultFontName {
      set {
        if(fileType == ExcelFileType.Xlsx) {
          xlsxCore.DefaultFontName = value;
        }
        else {
          xlsCore.DefaultFontName = value;
        }
      }
    }

    internal double DefaultFontPoint {
      set {
        if(fileType == ExcelFileType.Xlsx) {
          xlsxCore.DefaultFontPoint = value;
        }
        else {
          xlsCore.DefaultFontPoint = value;
        }
      }
    }

    internal bool ModeGrid {
      set {
        if(fileType == ExcelFileType.Xlsx) {
          xlsxCore.ModeGrid = value;
        }
        else {
          xlsCore.ModeGrid = value;
        }
      }
    }

    internal int Zoom {
      set {
        if(fileType == ExcelFileType.Xlsx) {
          xlsxCore.Zoom = value;
        }
        else {
          xlsCore.Zoom = value;
        }
      }
    }

    /// <summary>
    /// Write-only and xlsx-only; ignored for xls.
    /// </summary>
    internal HeaderFooterMode HeaderFooterMode {
      set {
        if(fileType == ExcelFileType.Xlsx) {
          xlsxCore.HeaderFooterMode = value;
        }
      }
    }

    internal bool IsVisibleSheet {
      get {
        if(fileType == ExcelFileType.Xlsx) {
          return xlsxCore.IsVisibleSheet;
        }
        else {
          return xlsCore.IsVisibleSheet;
        }
      }
    }

    internal bool IsProtectedSheet {
      get {
        if(fileType == ExcelFileType.Xlsx) {
          return xlsxCore.IsProtectedSheet;
        }
        else {
          return xlsCore.IsProtectedSheet;
        }
      }
    }

    /// <summary>
    /// For xls the getter returns false and the setter stores nothing, so reading it back after a
    /// set returns false.
    /// </summary>
    internal bool ChangeRefSheetAddress {
      get {
        return ((fileType == ExcelFileType.Xlsx) ? xlsxCore.ChangeRefSheetAddress : false);
      }
      set {
        if(fileType == ExcelFileType.Xlsx) {
          xlsxCore.ChangeRefSheetAddress = value;
        }
      }
    }

    internal StreamMode StreamMode {
      set {
        xlsxCore.StreamMode = value;
      }
    }

    /// <summary>
    /// Returns the active engine's count. GetSharedString indexes into the same engine's table.
    /// </summary>
    internal int SharedStringCount {
      get {
        if(fileType == ExcelFileType.Xlsx) {
          return xlsxCore.SharedStringCount;
        }
        else {
          return xlsCore.SharedStringCount;
        }
      }
    }

    /// <summary>
    /// xlsx-only; when the type is xls nothing is stored.
    /// </summary>
    internal bool MergeCellAreaCheckMode {
      set {
        if(fileType == ExcelFileType.Xlsx) {
          xlsxCore.MergeCellAreaCheckMode = value;
        }
      }
    }

    /// <summary>
    /// The index refers to the active engine's shared-string table; SharedStringCount gives its
    /// size.
    /// </summary>
    public string GetSharedString(int index) {
      if(fileType == ExcelFileType.Xlsx) {
        return xlsxCore.GetSharedString(index);
      }
      else {
        return xlsCore.GetSharedString(index);
      }
    }

    /// <summary>
    /// Pairs with GetDataValidation: valid indexes are taken from this count on the same engine.
    /// </summary>
    public int GetDataValidationCount() {
      if(fileType == ExcelFileType.Xlsx) {
        return xlsxCore.GetDataValidationCount();
      }
      else {
        return xlsCore.GetDataValidationCount();
      }
    }

    public DataValidation GetDataValidation(int index) {
      if(fileType == ExcelFileType.Xlsx) {
        return xlsxCore.GetDataValidation(index);
      }
      else {
        return xlsCore.GetDataValidation(index);
      }
    }

    /// <summary>
    /// Pairs with GetConditionalFormatting, in the same way as the data-validation count above.
    /// </summary>
    public int GetConditionalFormattingCount() {
      if(fileType == ExcelFileType.Xlsx) {
        return xlsxCore.GetConditionalFormattingCount();
      }
      else {
        return xlsCore.GetConditionalFormattingCount();
      }
    }

    public ConditionalFormatting GetConditionalFormatting(int index) {
      if(fileType == ExcelFileType.Xlsx) {
        return xlsxCore.GetConditionalFormatting(index);
      }
      else {
        return xlsCore.GetConditionalFormatting(index);
      }
    }

    /// <summary>
    /// Pairs with GetHyperlink, in the same way as the other counts above.
    /// </summary>
    public int GetHyperlinkCount() {
      if(fileType == ExcelFileType.Xlsx) {
        return xlsxCore.GetHyperlinkCount();
      }
      else {
        return xlsCore.GetHyperlinkCount();
      }
    }

    public Hyperlink GetHyperlink(int index) {
      if(fileType == ExcelFileType.Xlsx) {
        return xlsxCore.GetHyperlink(index);
      }
      else {
        return xlsCore.GetHyperlink(index);
      }
    }

    /// <summary>
    /// Returns the active engine's array unchanged.
    /// </summary>
    internal CellPosition[] GetVarNames() {
      if(fileType == ExcelFileType.Xlsx) {
        return xlsxCore.GetVarNames();
      }
      else {
        return xlsCore.GetVarNames();
      }
    }

    /// <summary>
    /// Write-only and sent to both engines, like Keyword.
    /// </summary>
    internal VarInsertMode VarInsertMode {
      set {
        xlsxCore.VarInsertMode = xlsCore.VarInsertMode = value;
      }
    }

    /// <summary>
    /// Write-only and sent to both engines, so either engine can use it after a later change of
    /// file type.
    /// </summary>
    public string TemporaryPath {
      set {
        xlsxCore.TemporaryPath = xlsCore.TemporaryPath = value;
      }
    }


    /// <summary>
    /// Unlike CreateBook, the OpenBook overloads dispatch on fileType. The same call therefore
    /// reaches a different engine depending on ExcelFileType. The int result comes straight from
    /// that engine.
    /// </summary>
    internal int OpenBook(string fileName, string templateName) {
      if(fileType == ExcelFileType.Xlsx) {
        return xlsxCore.OpenBook(fileName, templateName);
      }
      else {
        return xlsCore.OpenBook(fileName, templateName);
      }
    }

    internal int OpenBook(string fileName, string templateName, string password) {
      if(fileType == ExcelFileType.Xlsx) {
        return xlsxCore.OpenBook(fileName, templateName, password);
      }
      else {
        return xlsCore.OpenBook(fileName, templateName, password);
      }
    }

    /// <summary>
    /// Stream form of OpenBook: the output goes to outStream instead of a file name. The template
    /// is still named by a string.
    /// </summary>
    internal int OpenBook(Stream outStream, string templateName) {
      if(fileType == ExcelFileType.Xlsx) {
        return xlsxCore.OpenBook(outStream, templateName);
      }
      else {
        return xlsCore.OpenBook(outStream, templateName);
      }
    }

    internal int OpenBook(Stream outStream, string templateName, string password) {
      if(fileType == ExcelFileType.Xlsx) {
        return xlsxCore.OpenBook(outStream, templateName, password);
      }
      else {
        return xlsCore.OpenBook(outStream, templateName, password);
      }
    }

    /// <summary>
    /// Embed form: the template comes from a byte array rather than a template name. The engine is
    /// chosen by fileType.
    /// </summary>
    internal int OpenBookEmbed(string fileName, byte[] bytes) {
      if(fileType == ExcelFileType.Xlsx) {
        return xlsxCore.OpenBookEmbed(fileName, bytes);
      }
      else {
        return xlsCore.OpenBookEmbed(fileName, bytes);
      }
    }

    internal int OpenBookEmbed(string fileName, Stream sourceStream) {
      if(fileType == ExcelFileType.Xlsx) {
        return xlsxCore.OpenBookEmbed(fileName, sourceStream);
      }
      else {
        return xlsCore.OpenBookEmbed(fileName, sourceStream);
      }
    }

    internal int OpenBookEmbed(Stream outStream, byte[] bytes) {
      if(fileType == ExcelFileType.Xlsx) {
        return xlsxCore.OpenBookEmbed(outStream, bytes);
      }
      else {
        return xlsCore.OpenBookEmbed(outStream, bytes);
      }
    }

    internal int OpenBookEmbed(Stream outStream, Stream sourceStream) {
      if(fileType == ExcelFileType.Xlsx) {
        return xlsxCore.OpenBookEmbed(outStream, sourceStream);
      }
      else {
        return xlsCore.OpenBookEmbed(outStream, sourceStream);
      }
    }

    /// <summary>
    /// Unlike OpenBook, the engine is chosen by the overload's version type (xlsxVersion here) and
    /// not by fileType, and fileType is left unchanged. To have later calls reach this engine,
    /// ExcelFileType must also be Xlsx.
    /// </summary>
    internal int CreateBook(string fileName, int sheetMax, xlsxVersion fileVersion) {
      return xlsxCore.CreateBook(fileName, sheetMax, fileVersion);
    }

    /// <summary>
    /// Overload chosen by the xlsVersion type; it always calls the xls engine. ExcelFileType must
    /// also be Xls for later calls to reach that engine.
    /// </summary>
    internal int CreateBook(string fileName, int sheetMax, xlsVersion fileVersion) {
      return xlsCore.CreateBook(fileName, sheetMax, fileVersion);
    }

    internal int CreateBook(Stream outStream, int sheetMax, xlsxVersion fileVersion) {
      return xlsxCore.CreateBook(outStream, sheetMax, fileVersion);
    }

    internal int CreateBook(Stream outStream, int sheetMax, xlsVersion fileVersion) {
      return xlsCore.CreateBook(outStream, sheetMax, fileVersion);
    }

    /// <summary>
    /// Dispatches on fileType like OpenBook, returning the engine's int result.
    /// </summary>
    internal int ReadBook(string fileName) {
      if(fileType == ExcelFileType.Xlsx) {
        return xlsxCore.ReadBook(fileName);
      }
      else {
        return xlsCore.ReadBook(fileName);
      }
    }

    /// <summary>
    /// Ex variant of CreateBook. The engine hands back a bookInfo object that CloseBookEx and
    /// SelectBook accept later. As with CreateBook, the version type, not fileType, picks the
    /// engine.
    /// </summary>
    internal int CreateBookEx(string fileName, int sheetMax, xlsxVersion fileVersion, out object bookInfo) {
      return xlsxCore.CreateBookEx(fileName, sheetMax, fileVersion, out bookInfo);
    }

    internal int CreateBookEx(string fileName, int sheetMax, xlsVersion fileVersion, out object bookInfo) {
      return xlsCore.CreateBookEx(fileName, sheetMax, fileVersion, out bookInfo);
    }

    internal int CreateBookEx(Stream outStream, int sheetMax, xlsxVersion fileVersion, out object bookInfo) {
      return xlsxCore.CreateBookEx(outStream, sheetMax, fileVersion, out bookInfo);
    }

    internal int CreateBookEx(Stream outStream, int sheetMax, xlsVersion fileVersion, out object bookInfo) {
      return xlsCore.CreateBookEx(outStream, sheetMax, fileVersion, out bookInfo);
    }

    /// <summary>
    /// Ex variant: bookInfo is produced by the active engine and should later be given back to the
    /// same engine type.
    /// </summary>
    internal int ReadBookEx(string fileName, out object bookInfo) {
      if(fileType == ExcelFileType.Xlsx) {
        return xlsxCore.ReadBookEx(fileName, out bookInfo);
      }
      else {
        return xlsCore.ReadBookEx(fileName, out bookInfo);
      }
    }

    internal int OpenBookEx(string fileName, string templateName, out object bookInfo) {
      if(fileType == ExcelFileType.Xlsx) {
        return xlsxCore.OpenBookEx(fileName, templateName, out bookInfo);
      }
      else {
        return xlsCore.OpenBookEx(fileName, templateName, out bookInfo);
      }
    }

    internal int OpenBookEx(string fileName, string templateName, string password, out object bookInfo) {
      if(fileType == ExcelFileType.Xlsx) {
        return xlsxCore.OpenBookEx(fileName, templateName, password, out bookInfo);
      }
      else {
        return xlsCore.OpenBookEx(fileName, templateName, password, out bookInfo);
      }
    }

    internal int OpenBookEx(Stream outStream, string templateName, out object bookInfo) {
      if(fileType == ExcelFileType.Xlsx) {
        return xlsxCore.OpenBookEx(outStream, templateName, out bookInfo);
      }
      else {
        return xlsCore.OpenBookEx(outStream, templateName, out bookInfo);
      }
    }

    internal int OpenBookEx(Stream outStream, string templateName, string password, out object bookInfo) {
      if(fileType == ExcelFileType.Xlsx) {
        return xlsxCore.OpenBookEx(outStream, templateName, password, out bookInfo);
      }
      else {
        return xlsCore.OpenBookEx(outStream, templateName, password, out bookInfo);
      }
    }

    /// <summary>
    /// Embed Ex variant taking template bytes; bookInfo is produced by the active engine.
    /// </summary>
    internal int OpenBookEmbedEx(string fileName, byte[] bytes, out object bookInfo) {
      if(fileType == ExcelFileType.Xlsx) {
        return xlsxCore.OpenBookEmbedEx(fileName, bytes, out bookInfo);
      }
      else {
        return xlsCore.OpenBookEmbedEx(fileName, bytes, out bookInfo);
      }
    }

    internal int OpenBookEmbedEx(string fileName, Stream sourceStream, out object bookInfo) {
      if(fileType == ExcelFileType.Xlsx) {
        return xlsxCore.OpenBookEmbedEx(fileName, sourceStream, out bookInfo);
      }
      else {
        return xlsCore.OpenBookEmbedEx(fileName, sourceStream, out bookInfo);
      }
    }

    internal int OpenBookEmbedEx(Stream outStream, byte[] bytes, out object bookInfo) {
      if(fileType == ExcelFileType.Xlsx) {
        return xlsxCore.OpenBookEmbedEx(outStream, bytes, out bookInfo);
      }
      else {
        return xlsCore.OpenBookEmbedEx(outStream, bytes, out bookInfo);
      }
    }

    internal int OpenBookEmbedEx(Stream outStream, Stream sourceStream, out object bookInfo) {
      if(fileType == ExcelFileType.Xlsx) {
        return xlsxCore.OpenBookEmbedEx(outStream, sourceStream, out bookInfo);
      }
      else {
        return xlsCore.OpenBookEmbedEx(outStream, sourceStream, out bookInfo);
      }
    }

    /// <summary>
    /// Password-taking Embed Ex variant; besides the password it follows the other Embed Ex
    /// overloads.
    /// </summary>
    internal int OpenBookEmbedEx(string fileName, byte[] bytes, string password, out object bookInfo) {
      if(fileType == ExcelFileType.Xlsx) {
        return xlsxCore.OpenBookEmbedEx(fileName, bytes, password, out bookInfo);
      }
      else {
        return xlsCore.OpenBookEmbedEx(fileName, bytes, password, out bookInfo);
      }
    }

    internal int OpenBookEmbedEx(string fileName, Stream sourceStream, string password, out object bookInfo) {
      if(fileType == ExcelFileType.Xlsx) {
        return xlsxCore.OpenBookEmbedEx(fileName, sourceStream, password, out bookInfo);
      }
      else {
        return xlsCore.OpenBookEmbedEx(fileName, sourceStream, password, out bookInfo);
      }
    }

    internal int OpenBookEmbedEx(Stream outStream, byte[] bytes, string password, out object bookInfo) {
      if(fileType == ExcelFileType.Xlsx) {
        return xlsxCore.OpenBookEmbedEx(outStream, bytes, password, out bookInfo);
      }
      else {
        return xlsCore.OpenBookEmbedEx(outStream, bytes, password, out bookInfo);
      }
    }

    internal int OpenBookEmbedEx(Stream outStream, Stream sourceStream, string password, out object bookInfo) {
      if(fileType == ExcelFileType.Xlsx) {
        return xlsxCore.OpenBookEmbedEx(outStream, sourceStream, password, out bookInfo);
      }
      else {
        return xlsCore.OpenBookEmbedEx(outStream, sourceStream, password, out bookInfo);
      }
    }

    /// <summary>
    /// bookInfo is passed through untyped. It should come from an Ex call made with the same file
    /// type, because fileType decides which engine interprets it.
    /// </summary>
    internal void CloseBookEx(bool closeMode, object bookInfo) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.CloseBookEx(closeMode, bookInfo);
      }
      else {
        xlsCore.CloseBookEx(closeMode, bookInfo);
      }
    }

    /// <summary>
    /// Switches the active engine to the book identified by bookInfo. The same-engine rule from
    /// CloseBookEx applies here.
    /// </summary>
    internal void SelectBook(object bookInfo) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.SelectBook(bookInfo);
      }
      else {
        xlsCore.SelectBook(bookInfo);
      }
    }

    /// <summary>
    /// Read from whichever engine is active.
    /// </summary>
    internal string OpenFileName {
      get {
        if(fileType == ExcelFileType.Xlsx) {
          return xlsxCore.OpenFileName;
        }
        else {
          return xlsCore.OpenFileName;
        }
      }
    }

    internal bool IsStream {
      get {
        if(fileType == ExcelFileType.Xlsx) {
          return xlsxCore.IsStream;
        }
        else {
          return xlsCore.IsStream;
        }
      }
    }

    /// <summary>
    /// Reads or writes through whichever engine is active, so it refers to that engine's current
    /// state.
    /// </summary>
    internal double ColWidth {
      get {
        if(fileType == ExcelFileType.Xlsx) {
          return xlsxCore.ColWidth;
        }
        else {
          return xlsCore.ColWidth;
        }
      }
      set {
        if(fileType == ExcelFileType.Xlsx) {
          xlsxCore.ColWidth = value;
        }
        else {
          xlsCore.ColWidth = value;
        }
      }
    }

    internal double RowHeight {
      get {
        if(fileType == ExcelFileType.Xlsx) {
          return xlsxCore.RowHeight;
        }
        else {
          return xlsCore.RowHeight;
        }
      }
      set {
        if(fileType == ExcelFileType.Xlsx) {
          xlsxCore.RowHeight = value;
        }
        else {
          xlsCore.RowHeight = value;
        }
      }
    }

    /// <summary>
    /// Reads or writes through whichever engine is active. FormattedString reads this value and
    /// branches on its runtime type.
    /// </summary>
    internal object Value {
      get {
        if(fileType == ExcelFileType.Xlsx) {
          return xlsxCore.Value;
        }
        else {
          return xlsCore.Value;
        }
      }
      set {
        if(fileType == ExcelFileType.Xlsx) {
          xlsxCore.Value = value;
        }
        else {
          xlsCore.Value = value;
        }
      }
    }

    /// <summary>
    /// Write-only; forwarded to the active engine.
    /// </summary>
    internal bool Break {
      set {
        if(fileType == ExcelFileType.Xlsx) {
          xlsxCore.Break = value;
        }
        else {
          xlsCore.Break = value;
        }
      }
    }

    /// <summary>
    /// The getter works for both formats, but the setter stores only for xlsx; for xls a set is
    /// dropped.
    /// </summary>
    internal int AttrNo {
      get {
        if(fileType == ExcelFileType.Xlsx) {
          return xlsxCore.AttrNo;
        }
        else {
          return xlsCore.AttrNo;
        }
      }
      set {
        if(fileType == ExcelFileType.Xlsx) {
          xlsxCore.AttrNo = value;
        }
      }
    }

    /// <summary>
    /// Reads or writes a string through whichever engine is active.
    /// </summary>
    internal string Str {
      get {
        if(fileType == ExcelFileType.Xlsx) {
          return xlsxCore.Str;
        }
        else {
          return xlsCore.Str;
        }
      }
      set {
        if(fileType == ExcelFileType.Xlsx) {
          xlsxCore.Str = value;
        }
        else {
          xlsCore.Str = value;
        }
      }
    }

    /// <summary>
    /// Forwards the data-source object to the active engine.
    /// </summary>
    public void SetDataSource(object dataSource) {

      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.SetDataSource(dataSource);
      }
      else {
        xlsCore.SetDataSource(dataSource);
      }
    }

    /// <summary>
    /// Reads or writes an int through whichever engine is active.
    /// </summary>
    internal int Long {
      get {
        if(fileType == ExcelFileType.Xlsx) {
          return xlsxCore.Long;
        }
        else {
          return xlsCore.Long;
        }
      }
      set {
        if(fileType == ExcelFileType.Xlsx) {
          xlsxCore.Long = value;
        }
        else {
          xlsCore.Long = value;
        }
      }
    }

    /// <summary>
    /// Reads or writes a double through whichever engine is active.
    /// </summary>
    internal double Double {
      get {
        if(fileType == ExcelFileType.Xlsx) {
          return xlsxCore.Double;
        }
        else {
          return xlsCore.Double;
        }
      }
      set {
        if(fileType == ExcelFileType.Xlsx) {
          xlsxCore.Double = value;
        }
        else {
          xlsCore.Double = value;
        }
      }
    }

    internal long Int64 {
      get {
        return xlsxCore.Int64;
      }
      set {
        if(fileType == ExcelFileType.Xlsx) {
          xlsxCore.Int64 = value;
        }
      }
    }

    /// <summary>
    /// Read-only; returns the active engine's formula string.
    /// </summary>
    internal string Formula {
      get {
        if(fileType == ExcelFileType.Xlsx) {
          return xlsxCore.Formula;
        }
        else {
          return xlsCore.Formula;
        }
      }
    }

    /// <summary>
    /// Forwards the function text and the answer object unchanged to the active engine.
    /// </summary>
    internal void Func2(string function, object answer) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.Func2(function, answer);
      }
      else {
        xlsCore.Func2(function, answer);
      }
    }

    internal void Clear() {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.Clear();
      }
      else {
        xlsCore.Clear();
      }
    }

    /// <summary>
    /// Overload that forwards a CellClearMode to the active engine.
    /// </summary>
    internal void Clear(CellClearMode cellClearMode) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.Clear(cellClearMode);
      }
      else {
        xlsCore.Clear(cellClearMode);
      }
    }

    /// <summary>
    /// Copy
    /// </summary>
    internal void Copy() {
      // Parameterless form of Copy; it forwards an empty string as the cell argument.
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.Copy("");
      }
      else {
        xlsCore.Copy("");
      }
    }

    /// <summary>
    /// Copy
    /// </summary>
    /// <param name="cell">cell</param>
    internal void Copy(string cell) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.Copy(cell);
      }
      else {
        xlsCore.Copy(cell);
      }
    }

    /// <summary>
    /// Paste
    /// </summary>
    internal void Paste() {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.Paste();
      }
      else {
        xlsCore.Paste();
      }
    }

    /// <summary>
    /// Forwards the value together with an explicit attribute number, instead of relying on AttrNo.
    /// </summary>
    internal void Str2(string value, int attrNo) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.Str2(value, attrNo);
      }
      else {
        xlsCore.Str2(value, attrNo);
      }
    }

    internal void Long2(int value, int attrNo) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.Long2(value, attrNo);
      }
      else {
        xlsCore.Long2(value, attrNo);
      }
    }

    internal void Double2(double value, int attrNo) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.Double2(value, attrNo);
      }
      else {
        xlsCore.Double2(value, attrNo);
      }
    }

    /// <summary>
    /// xlsx-only; for xls the value is not written at all.
    /// </summary>
    internal void Int642(long value, int attrNo) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.Int642(value, attrNo);
      }
    }

    /// <summary>
    /// x and y are ref parameters filled by the active engine. FormattedString relies on this to
    /// locate the cell whose format it reads.
    /// </summary>
    internal void GetCurrentPos(ref int x, ref int y) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.GetCurrentPos(ref x, ref y);
      }
      else {
        xlsCore.GetCurrentPos(ref x, ref y);
      }
    }

    /// <summary>
    /// Read-only; FormattedString uses it to decide whether a numeric zero is shown or returned as
    /// an empty string.
    /// </summary>
    internal bool IsDspZeros {
      get {
        if(fileType == ExcelFileType.Xlsx) {
          return xlsxCore.IsDspZeros;
        }
        else {
          return xlsCore.IsDspZeros;
        }
      }
    }

    /// <summary>
    /// Forwards every argument to the active engine. color and isDateTime are ref parameters that
    /// the engine may update; FormattedString passes in -1 and false.
    /// </summary>
    internal string FormatCellData(int dataType, string stringData, double dblData, string format
      , int formatNo, bool formatMode, ref int color, ref bool isDateTime) {
      if(fileType == ExcelFileType.Xlsx) {
        return xlsxCore.FormatCellData(dataType, stringData, dblData, format, formatNo, formatMode, ref color, ref isDateTime);
      }
      else {
        return xlsCore.FormatCellData(dataType, stringData, dblData, format, formatNo, formatMode, ref color, ref isDateTime);
      }
    }

    internal int DataType {
      get {
        if(fileType == ExcelFileType.Xlsx) {
          return xlsxCore.DataType;
        }
        else {
          return xlsCore.DataType;
        }
      }
    }

    /// <summary>
    /// Builds the display text of the current cell. It reads the position, looks up the format
    /// string and number, then takes Value, classifies it, and calls FormatCellData with formatMode
    /// true. The colour and date flags that FormatCellData returns are discarded.
    /// </summary>
    internal string FormattedString {
      get {
        string retStr = "";
        int retColorCode = -1;
        bool retIsDateTime = false;

        string format;
        int formatNo;

        int x = 0, y = 0;
        // The format lookup needs explicit coordinates, so the current position is read back from
        // the engine first.
        GetCurrentPos(ref x, ref y);

        if(fileType == ExcelFileType.Xlsx) {
          // The xlsx engine returns the format string and format number directly for a coordinate.
          format = xlsxCore.GetFormat(x, y);
          formatNo = xlsxCore.GetFormatNo(x, y);
        }
        else {
          // The xls engine has no direct format-number lookup here. It takes the attribute detail
          // of type XF from the object returned by Pos at the same coordinates, then turns that
          // number into a format string. Because the coordinates are the current position, this
          // does not move the position.
          formatNo = xlsCore.Pos(x, y).GetAttrDetails(JalvoRia.Xls.AttrType.XF);
          format = xlsCore.GetFormat(formatNo);
        }

        // The value is read after the format. A null value returns an empty string before any
        // classification or formatting.
        object ov = Value;
        if(ov == null) {
          return "";
        }

        TypeCode tc = Type.GetTypeCode(ov.GetType());
        int dataType = 3;
        if(tc == TypeCode.String)
          dataType = 1;
        if(tc == TypeCode.Double)
          dataType = 2;
        if(tc == TypeCode.DateTime)
          dataType = 4;
        if(!IsDspZeros && dataType != 1
          && (dataType == 4 ? Convert.ToDateTime(ov).ToOADate() : Convert.ToDouble(ov)) == 0) {
          return "";
        }

        switch(dataType) {
          case 1:
            // Strings are formatted with a 0.0 numeric argument, so only the string argument
            // carries the value.
            retStr = FormatCellData(dataType, (string)ov, 0.0, format, formatNo, true, ref retColorCode, ref retIsDateTime);
            break;
          case 2:
          case 3:
            retStr = FormatCellData(dataType, "", Convert.ToDouble(ov), format, formatNo, true, ref retColorCode, ref retIsDateTime);
            // Characters U+0004 in the formatted result are replaced by spaces before the text is
            // returned.
            retStr = retStr.Replace('\u0004', ' ');
            break;
          case 4:
            // Dates are passed as data type 3 with their OLE Automation date value, so the engine
            // formats them on the same numeric path as other non-double numbers.
            retStr = FormatCellData(3, "", Convert.ToDateTime(ov).ToOADate(), format, formatNo, true, ref retColorCode, ref retIsDateTime);
            retStr = retStr.Replace('\u0004', ' ');
            break;
        }

        return retStr;
      }
    }

    /// <summary>
    /// Forwards the object value together with an explicit attribute number.
    /// </summary>
    internal void Value2(Object value, int attrNo) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.Value2(value, attrNo);
      }
      else {
        xlsCore.Value2(value, attrNo);
      }
    }

    /// <summary>
    /// Reads or writes the format through whichever engine is active.
    /// </summary>
    internal string Format {
      get {
        if(fileType == ExcelFileType.Xlsx) {
          return xlsxCore.Format;
        }
        else {
          return xlsCore.Format;
        }
      }
      set {
        if(fileType == ExcelFileType.Xlsx) {
          xlsxCore.Format = value;
        }
        else {
          xlsCore.Format = value;
        }
      }
    }

    internal string FontName {
      set {
        if(fileType == ExcelFileType.Xlsx) {
          xlsxCore.FontName = value;
        }
        else {
          xlsCore.FontName = value;
        }
      }
    }

    internal double FontPoint {
      set {
        if(fileType == ExcelFileType.Xlsx) {
          xlsxCore.FontPoint = value;
        }
        else {
          xlsCore.FontPoint = value;
        }
      }
    }

    /// <summary>
    /// Takes a System.Drawing.Color and applies only to xlsx. For xls, use FontColor2 with an
    /// xlColor instead.
    /// </summary>
    internal Color FontColor {
      set {
        if(fileType == ExcelFileType.Xlsx) {
          xlsxCore.FontColor = value;
        }
      }
    }

    /// <summary>
    /// Accepts an xlColor for both formats. The xls engine receives it through its FontColor
    /// property, because that engine's colour members take xlColor directly.
    /// </summary>
    internal xlColor FontColor2 {
      set {
        if(fileType == ExcelFileType.Xlsx) {
          xlsxCore.FontColor2 = value;
        }
        else {
          xlsCore.FontColor = value;
        }
      }
    }

    internal FontStyle FontStyle {
      set {
        if(fileType == ExcelFileType.Xlsx) {
          xlsxCore.FontStyle = value;
        }
        else {
          xlsCore.FontStyle = value;
        }
      }
    }

    internal FontULine FontULine {
      set {
        if(fileType == ExcelFileType.Xlsx) {
          xlsxCore.FontULine = value;
        }
        else {
          xlsCore.FontULine = value;
        }
      }
    }

    /// <summary>
    /// xlsx receives the value as is. For xls, 0x01000000 is subtracted first: for example,
    /// 0x01000003 reaches the xls engine as 3.
    /// </summary>
    internal Pattern Pattern {
      set {
        if(fileType == ExcelFileType.Xlsx) {
          xlsxCore.Pattern = value;
        }
        else {
          xlsCore.Pattern = (Pattern)((int)value - 0x01000000);
        }
      }
    }

    /// <summary>
    /// For xls, the getter returns White without asking the engine and the setter does nothing;
    /// BackColor2 is the member that works for both formats.
    /// </summary>
    internal System.Drawing.Color BackColor {
      get {
        if(fileType == ExcelFileType.Xlsx) {
          return xlsxCore.BackColor;
        }
        else {
          return System.Drawing.Color.White;
        }
      }
      set {
        if(fileType == ExcelFileType.Xlsx) {
          xlsxCore.BackColor = value;
        }
      }
    }

    /// <summary>
    /// Works for both formats. The xls engine's BackColor property takes and returns xlColor
    /// directly.
    /// </summary>
    internal xlColor BackColor2 {
      get {
        if(fileType == ExcelFileType.Xlsx) {
          return xlsxCore.BackColor2;
        }
        else {
          return xlsCore.BackColor;
        }
      }
      set {
        if(fileType == ExcelFileType.Xlsx) {
          xlsxCore.BackColor2 = value;
        }
        else {
          xlsCore.BackColor = value;
        }
      }
    }

    internal System.Drawing.Color ForeColor {
      set {
        if(fileType == ExcelFileType.Xlsx) {
          xlsxCore.ForeColor = value;
        }
      }
    }
    
    /// <summary>
    /// xls receives the xlColor through its own ForeColor property; xlsx uses ForeColor2.
    /// </summary>
    internal xlColor ForeColor2 {
      set {
        if(fileType == ExcelFileType.Xlsx) {
          xlsxCore.ForeColor2 = value;
        }
        else {
          xlsCore.ForeColor = value;
        }
      }
    }

    /// <summary>
    /// Forwards the alignment to the active engine.
    /// </summary>
    internal HorizontalAlignment HorizontalAlignment {
      set {
        if(fileType == ExcelFileType.Xlsx) {
          xlsxCore.HorizontalAlignment = value;
        }
        else {
          xlsCore.HorizontalAlignment = value;
        }
      }
    }

    internal VerticalAlignment VerticalAlignment {
      set {
        if(fileType == ExcelFileType.Xlsx) {
          xlsxCore.VerticalAlignment = value;
        }
        else {
          xlsCore.VerticalAlignment = value;
        }
      }
    }

    internal Orientation Orientation {
      set {
        if(fileType == ExcelFileType.Xlsx) {
          xlsxCore.Orientation = value;
        }
        else {
          xlsCore.Orientation = value;
        }
      }
    }

    internal bool WrapText {
      set {
        if(fileType == ExcelFileType.Xlsx) {
          xlsxCore.WrapText = value;
        }
        else {
          xlsCore.WrapText = value;
        }
      }
    }

    internal bool ShrinkToFit {
      set {
        if(fileType == ExcelFileType.Xlsx) {
          xlsxCore.ShrinkToFit = value;
        }
        else {
          xlsCore.ShrinkToFit = value;
        }
      }
    }

    /// <summary>
    /// Forwards the merge flag to the active engine.
    /// </summary>
    internal bool MergeCells {
      set {
        if(fileType == ExcelFileType.Xlsx) {
          xlsxCore.MergeCells = value;
        }
        else {
          xlsCore.MergeCells = value;
        }
      }
    }

    /// <summary>
    /// Reads or writes the locked flag through whichever engine is active.
    /// </summary>
    internal bool Locked {
      get {
        if(fileType == ExcelFileType.Xlsx) {
          return xlsxCore.Locked;
        }
        else {
          return xlsCore.Locked;
        }
      }
      set {
        if(fileType == ExcelFileType.Xlsx) {
          xlsxCore.Locked = value;
        }
        else {
          xlsCore.Locked = value;
        }
      }
    }

    /// <summary>
    /// xlsx takes style and colour as separate arguments. The xls engine takes a single
    /// BorderStyle, so the numeric values of style and colour are added into one value before it is
    /// assigned.
    /// </summary>
    internal void LineTop(BorderStyle borderStyle, xlColor borderColor) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.LineTop(borderStyle, borderColor);
      }
      else {
        xlsCore.LineTop = (BorderStyle)((int)borderStyle + (int)borderColor);
      }
    }

    /// <summary>
    /// Color-typed overload; it applies only to xlsx and does nothing for xls.
    /// </summary>
    internal void LineTop(BorderStyle borderStyle, System.Drawing.Color borderColor) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.LineTop(borderStyle, borderColor);
      }
    }

    /// <summary>
    /// Same combining rule as LineTop: xls receives the numeric sum of style and colour.
    /// </summary>
    internal void LineBottom(BorderStyle borderStyle, xlColor borderColor) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.LineBottom(borderStyle, borderColor);
      }
      else {
        xlsCore.LineBottom = (BorderStyle)((int)borderStyle + (int)borderColor);
      }
    }

    internal void LineBottom(BorderStyle borderStyle, System.Drawing.Color borderColor) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.LineBottom(borderStyle, borderColor);
      }
    }

    /// <summary>
    /// Same combining rule as LineTop for the xls engine.
    /// </summary>
    internal void LineLeft(BorderStyle borderStyle, xlColor borderColor) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.LineLeft(borderStyle, borderColor);
      }
      else {
        xlsCore.LineLeft = (BorderStyle)((int)borderStyle + (int)borderColor);
      }
    }

    internal void LineLeft(BorderStyle borderStyle, System.Drawing.Color borderColor) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.LineLeft(borderStyle, borderColor);
      }
    }

    /// <summary>
    /// Same combining rule as LineTop for the xls engine.
    /// </summary>
    internal void LineRight(BorderStyle borderStyle, xlColor borderColor) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.LineRight(borderStyle, borderColor);
      }
      else {
        xlsCore.LineRight = (BorderStyle)((int)borderStyle + (int)borderColor);
      }
    }

    internal void LineRight(BorderStyle borderStyle, System.Drawing.Color borderColor) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.LineRight(borderStyle, borderColor);
      }
    }

    /// <summary>
    /// Same combining rule as LineTop for the xls engine.
    /// </summary>
    internal void LineLeftUp(BorderStyle borderStyle, xlColor borderColor) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.LineLeftUp(borderStyle, borderColor);
      }
      else {
        xlsCore.LineLeftUp = (BorderStyle)((int)borderStyle + (int)borderColor);
      }
    }

    internal void LineLeftUp(BorderStyle borderStyle, System.Drawing.Color borderColor) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.LineLeftUp(borderStyle, borderColor);
      }
    }

    /// <summary>
    /// Same combining rule as LineTop for the xls engine.
    /// </summary>
    internal void LineRightUp(BorderStyle borderStyle, xlColor borderColor) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.LineRightUp(borderStyle, borderColor);
      }
      else {
        xlsCore.LineRightUp = (BorderStyle)((int)borderStyle + (int)borderColor);
      }
    }

    internal void LineRightUp(BorderStyle borderStyle, System.Drawing.Color borderColor) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.LineRightUp(borderStyle, borderColor);
      }
    }

    /// <summary>
    /// The argument order differs between engines. xlsx takes style, box type and colour
    /// separately. xls takes the combined style-plus-colour value first and the box type second.
    /// </summary>
    internal void Box(BoxType boxType, BorderStyle borderStyle, xlColor borderColor) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.Box(borderStyle, boxType, borderColor);
      }
      else {
        xlsCore.Box((BorderStyle)((int)borderStyle + (int)borderColor), boxType);
      }
    }

    /// <summary>
    /// Color-typed overload; it applies only to xlsx.
    /// </summary>
    internal void Box(BoxType boxType, BorderStyle borderStyle, System.Drawing.Color borderColor) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.Box(borderStyle, boxType, borderColor);
      }
    }

    internal void SetPrintCenter(int printCenter) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.SetPrintCenter(printCenter);
      }
      else {
        xlsCore.SetPrintCenter(printCenter);
      }
    }

    /// <summary>
    /// Forwards all six sheet settings unchanged to the active engine.
    /// </summary>
    internal void SetSheetMode(bool gridline, bool blackWhite, bool draft, bool headNo, int comment, int order) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.SetSheetMode(gridline, blackWhite, draft, headNo, comment, order);
      }
      else {
        xlsCore.SetSheetMode(gridline, blackWhite, draft, headNo, comment, order);
      }
    }

    internal bool TabSelected {
      set {
        if(fileType == ExcelFileType.Xlsx) {
          xlsxCore.TabSelected = value;
        }
        else {
          xlsCore.TabSelected = value;
        }
      }
    }

    /// <summary>
    /// Forwards orientation, scale, paper size and start page unchanged to the active engine.
    /// </summary>
    internal void SetPageMode2(int orientation, int scale, int paperSize, int pageStart) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.SetPageMode2(orientation, scale, paperSize, pageStart);
      }
      else {
        xlsCore.SetPageMode2(orientation, scale, paperSize, pageStart);
      }
    }

    internal void SetMargin2(int left, int right, int top, int bottom, int header, int footer) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.SetMargin2(left, right, top, bottom, header, footer);
      }
      else {
        xlsCore.SetMargin2(left, right, top, bottom, header, footer);
      }
    }

    internal void Header(string left, string center, string right) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.Header(left, center, right);
      }
      else {
        xlsCore.Header(left, center, right);
      }
    }

    internal void Footer(string left, string center, string right) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.Footer(left, center, right);
      }
      else {
        xlsCore.Footer(left, center, right);
      }
    }

    /// <summary>
    /// Typed header setter that applies only to xlsx; for xls, use Header.
    /// </summary>
    internal void Header2(string left, string center, string right, HeaderFooterType headerFooterType) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.Header2(left, center, right, headerFooterType);
      }
    }

    /// <summary>
    /// Typed footer setter that applies only to xlsx; for xls, use Footer.
    /// </summary>
    internal void Footer2(string left, string center, string right, HeaderFooterType headerFooterType) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.Footer2(left, center, right, headerFooterType);
      }
    }

    internal void SetPaperSize(double height, double width, string paperName, string printerName) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.SetPaperSize(height, width, paperName, printerName);
      }
      else {
        xlsCore.SetPaperSize(height, width, paperName, printerName);
      }
    }

    internal void PrintArea(int sx, int sy, int ex, int ey) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.PrintArea(sx, sy, ex, ey);
      }
      else {
        xlsCore.PrintArea(sx, sy, ex, ey);
      }
    }

    /// <summary>
    /// Note the argument order: rows (sy, ey) come before columns (sx, ex), unlike PrintArea.
    /// </summary>
    internal void PrintTitle(int sy, int ey, int sx, int ex) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.PrintTitle(sy, ey, sx, ex);
      }
      else {
        xlsCore.PrintTitle(sy, ey, sx, ex);
      }
    }

    /// <summary>
    /// Stores the colour in the draw value only; it takes effect at the next Add* call. xlsx runs
    /// it through GetColorRGB, which can resolve an index to an ARGB value.
    /// </summary>
    internal int LineColor {
      set {
        if(fileType == ExcelFileType.Xlsx) {
          int color = GetColorRGB(value);
          this.xlsxDrawValue.lineColor = color;
        }
        else {
          // For xls, any value whose top byte is not 8 is cut to its low 24 bits. For example,
          // 0xFF112233 becomes 0x112233, while 0x08000040 is kept as is.
          if((value >> 24) != 8) {
            value &= 0xffffff;
          }
          this.xlsDrawValue.lineColor = (UInt32)value;
        }
      }
    }

    /// <summary>
    /// Stored without conversion. Note that for xls, LineStyle also writes lineWeight, so whichever
    /// of the two is set last wins.
    /// </summary>
    internal int LineWeight {
      set {
        if(fileType == ExcelFileType.Xlsx) {
          this.xlsxDrawValue.lineWeight = value;
        }
        else {
          this.xlsDrawValue.lineWeight = (UInt32)value;
        }
      }
    }

    /// <summary>
    /// For xlsx, 0 switches the outline off through islnNoFill and keeps the previous lineStyle;
    /// any other value sets the style and turns the outline on. For xls, the value is split into a
    /// high nibble that picks style and weight, and a low nibble that picks the dash code.
    /// </summary>
    internal int LineStyle {
      set {
        if(fileType == ExcelFileType.Xlsx) {
          if(value == 0) {
            this.xlsxDrawValue.islnNoFill = true;
          }
          else {
            this.xlsxDrawValue.lineStyle = value;
            this.xlsxDrawValue.islnNoFill = false;
          }
        }
        else {
          // The high nibble selects the xls style and overrides lineWeight. For example, 0x32
          // gives variation 0x30, which sets style 2 and weight 57150. Unmatched nibbles such as
          // 0x00 or 0x10 set style 0 and leave the weight unchanged.
          int variation = (value & 0xF0);
          switch(variation) {
            case 0x20:
              this.xlsDrawValue.lineStyle = 1;
              this.xlsDrawValue.lineWeight = 38100;
              break;
            case 0x30:
              this.xlsDrawValue.lineStyle = 2;
              this.xlsDrawValue.lineWeight = 57150;
              break;
            case 0x40:
              this.xlsDrawValue.lineStyle = 3;
              this.xlsDrawValue.lineWeight = 57150;
              break;
            case 0x50:
              this.xlsDrawValue.lineStyle = 4;
              this.xlsDrawValue.lineWeight = 76200;
              break;
            default:
              this.xlsDrawValue.lineStyle = 0;
              break;
          }
          // The low nibble selects the dash code. For example, 0x32 has low nibble 2, giving
          // lineDash 0x03. Values above 8 fall back to 0.
          int elementType = (value & 0x0F);
          switch(elementType) {
            case 0:
              this.xlsDrawValue.lineDash = 0;
              // Element 0 depends on the high nibble. 0x00 ends with style 0 and a variation that
              // is not 0x10, so lineDash becomes 0xff. 0x10 also has style 0 but keeps lineDash 0,
              // and 0x20 keeps 0 because its style is 1.
              if(this.xlsDrawValue.lineStyle == 0 && variation != 0x10) {
                this.xlsDrawValue.lineDash = 0xff;
              }
              break;
            case 1:
              this.xlsDrawValue.lineDash = 0;
              break;
            case 2:
              this.xlsDrawValue.lineDash = 0x03;
              break;
            case 3:
              this.xlsDrawValue.lineDash = 0x02;
              break;
            case 4:
              this.xlsDrawValue.lineDash = 0x06;
              break;
            case 5:
              this.xlsDrawValue.lineDash = 0x08;
              break;
            case 6:
              this.xlsDrawValue.lineDash = 0x07;
              break;
            case 7:
              this.xlsDrawValue.lineDash = 0x09;
              break;
            case 8:
              this.xlsDrawValue.lineDash = 0x0A;
              break;
            default:
              this.xlsDrawValue.lineDash = 0;
              break;
          }
        }
      }
    }

    /// <summary>
    /// xlsx stores the raw value. xls splits it: the low nibble is the arrow style and the
    /// remaining high bits are the size, which is then reduced to fit the xls numbering.
    /// </summary>
    internal int ArrowTypeS {
      set {
        if(fileType == ExcelFileType.Xlsx) {
          this.xlsxDrawValue.arrowTypeS = value;
        }
        else {
          this.xlsDrawValue.arrowStyleS = (UInt16)(value & 0x0F);
          this.xlsDrawValue.arrowSizeS = (UInt16)(value >> 4);
          // The two reductions stack. For example, 0x52 gives style 2 and size 5, and 5 > 3 makes
          // it 4. 0x93 gives size 9, which becomes 8 after the first step and 7 after the second.
          if(this.xlsDrawValue.arrowSizeS > 7) {
            this.xlsDrawValue.arrowSizeS -= 1;
          }
          if(this.xlsDrawValue.arrowSizeS > 3) {
            this.xlsDrawValue.arrowSizeS -= 1;
          }
        }
      }
    }

    /// <summary>
    /// The end-arrow counterpart of ArrowTypeS, with the same split and size reduction. For
    /// example, 0x21 gives style 1 and size 2, which stays 2.
    /// </summary>
    internal int ArrowTypeE {
      set {
        if(fileType == ExcelFileType.Xlsx) {
          this.xlsxDrawValue.arrowTypeE = value;
        }
        else {
          this.xlsDrawValue.arrowStyleE = (UInt16)(value & 0x0F);
          this.xlsDrawValue.arrowSizeE = (UInt16)(value >> 4);
          if(this.xlsDrawValue.arrowSizeE > 7) {
            this.xlsDrawValue.arrowSizeE -= 1;
          }
          if(this.xlsDrawValue.arrowSizeE > 3) {
            this.xlsDrawValue.arrowSizeE -= 1;
          }
        }
      }
    }

    /// <summary>
    /// Transparent (Color.Transparent.ToArgb(), alpha 0 white) switches the fill off and keeps the
    /// earlier fill colour. Any other value sets the colour and turns the fill back on, undoing an
    /// earlier ShapeNoFill(true).
    /// </summary>
    internal int FillColor {
      set {
        if(fileType == ExcelFileType.Xlsx) {
          int color = GetColorRGB(value);
          value = color;
          // The transparency test runs after GetColorRGB, so an index that resolves through the
          // palette gets alpha 0xFF and so never counts as transparent.
          if(value == Color.Transparent.ToArgb()) {
            this.xlsxDrawValue.isNoFill = true;
          }
          else {
            this.xlsxDrawValue.fillColor = value;
            this.xlsxDrawValue.isNoFill = false;
          }
        }
        else {
          // For xls, values with a top byte of 8 skip both the transparency test and the masking.
          // Other values are checked for Transparent first, and only then cut to 24 bits. That
          // order matters: masking first would turn Transparent into plain white 0xFFFFFF.
          if((value >> 24) != 8) {
            if(value == Color.Transparent.ToArgb()) {
              this.xlsDrawValue.isNoFill = true;
              return;
            }
            else {
              value &= 0xffffff;
            }
          }
          this.xlsDrawValue.fillColor = (UInt32)value;
          this.xlsDrawValue.isNoFill = false;
        }
      }
    }

    /// <summary>
    /// Sets the no-fill flag directly, without touching the stored fill colour, so a later
    /// FillColor with a non-transparent value switches the fill back on.
    /// </summary>
    internal bool ShapeNoFill {
      set {
        if(fileType == ExcelFileType.Xlsx) {
          this.xlsxDrawValue.isNoFill = value;
        }
        else {
          this.xlsDrawValue.isNoFill = value;
        }
      }
    }

    internal string TextBoxFontName {
      set {
        if(fileType == ExcelFileType.Xlsx) {
          this.xlsxDrawValue.fontName = value;
        }
        else {
          this.xlsDrawValue.fontName = value;
        }
      }
    }

    /// <summary>
    /// Stored unscaled in both formats; the defaults in the Init methods use the same scale (1100).
    /// </summary>
    internal int TextBoxFontPoint {
      set {
        if(fileType == ExcelFileType.Xlsx) {
          this.xlsxDrawValue.fontPoint = value;
        }
        else {
          this.xlsDrawValue.fontPoint = value;
        }
      }
    }

    /// <summary>
    /// Only the xlsx path goes through GetColorRGB. For xls, the int is stored unchanged, with no
    /// top-byte masking, unlike LineColor and FillColor.
    /// </summary>
    internal int TextBoxFontColor {
      set {
        if(fileType == ExcelFileType.Xlsx) {
          int color = GetColorRGB(value);
          this.xlsxDrawValue.fontColor = color;
        }
        else {
          this.xlsDrawValue.fontColor = value;
        }
      }
    }

    internal int TextBoxFontStyle {
      set {
        if(fileType == ExcelFileType.Xlsx) {
          this.xlsxDrawValue.fontStyle = value;
        }
        else {
          this.xlsDrawValue.fontStyle = value;
        }
      }
    }

    internal int TextBoxFontULine {
      set {
        if(fileType == ExcelFileType.Xlsx) {
          this.xlsxDrawValue.fontULine = value;
        }
        else {
          this.xlsDrawValue.fontULine = value;
        }
      }
    }

    /// <summary>
    /// xlsx stores the enum's int value. xls stores the same number narrowed to UInt16.
    /// </summary>
    internal TextAnchor TextAnchor {
      set {
        if(fileType == ExcelFileType.Xlsx) {
          this.xlsxDrawValue.textAnchor = (int)value;
        }
        else {
          this.xlsDrawValue.textAnchor = (UInt16)(int)value;
        }
      }
    }

    /// <summary>
    /// For xls, the four known enum members map to 0–3, and any other value maps to 0. xlsx stores
    /// the enum's int value directly.
    /// </summary>
    internal TextVertical TextVertical {
      set {
        if(fileType == ExcelFileType.Xlsx) {
          this.xlsxDrawValue.textVertical = (int)value;
        }
        else {
          switch(value) {
            case (TextVertical.Horizon):
              this.xlsDrawValue.textVertical = 0;
              break;
            case (TextVertical.VerticalRL):
              this.xlsDrawValue.textVertical = 1;
              break;
            case (TextVertical.Vertical270):
              this.xlsDrawValue.textVertical = 2;
              break;
            case (TextVertical.Vertical360):
              this.xlsDrawValue.textVertical = 3;
              break;
            default:
              this.xlsDrawValue.textVertical = 0;
              break;
          }
        }
      }
    }

    /// <summary>
    /// For xls, Justify, DistributedIdeographic, Distributed and Center map to 1–4, and every other
    /// value, including the default branch, maps to 1. xlsx stores the enum's int value.
    /// </summary>
    internal TextAlign TextAlign {
      set {
        if(fileType == ExcelFileType.Xlsx) {
          this.xlsxDrawValue.textAlign = (int)value;
        }
        else {
          switch(value) {
            case (TextAlign.Justify):
              this.xlsDrawValue.textAlign = 1;
              break;
            case (TextAlign.DistributedIdeographic):
              this.xlsDrawValue.textAlign = 2;
              break;
            case (TextAlign.Distributed):
              this.xlsDrawValue.textAlign = 3;
              break;
            case (TextAlign.Center):
              this.xlsDrawValue.textAlign = 4;
              break;
            default:
              this.xlsDrawValue.textAlign = 1;
              break;
          }
        }
      }
    }

    /// <summary>
    /// Hands the current draw value of the active format to the engine, together with the offsets
    /// and size. Unlike the other Add* methods, xlsx receives sheetNo as an argument here rather
    /// than through SheetNo, and the shape type is not remapped.
    /// </summary>
    internal void AddImage(string fileName, int sxoff, int syoff, int exoff, int eyoff
      , int width, int height, int rowOffset, int sheetNo) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.AddImage(fileName, sxoff, syoff, exoff, eyoff
            , width, height, xlsxDrawValue, rowOffset, sheetNo, "");
      }
      else {
        xlsCore.AddImage(fileName, sxoff, syoff, exoff, eyoff
          , width, height, xlsDrawValue, rowOffset, sheetNo);
      }
    }

    /// <summary>
    /// Remaps shapeType through GetShapeType before dispatch, so callers pass the same codes for
    /// both formats. The current line and fill settings travel in the draw value.
    /// </summary>
    internal void AddLine(int shapeType, int sxoff, int syoff, int exoff, int eyoff
      , int width, int height, int rowOffset, int sheetNo) {

      // The mapping depends on fileType at this moment. For xls, an unlisted code becomes -1 and
      // is still passed on to the engine.
      shapeType = GetShapeType(shapeType);

      if(fileType == ExcelFileType.Xlsx) {
        // xlsx selects the target sheet by setting SheetNo, which stays in effect after this call.
        // A sheetNo of 0 or less leaves the current sheet as is. xls receives sheetNo as an
        // argument instead.
        if(sheetNo > 0) {
          this.SheetNo = sheetNo;
        }
        xlsxCore.AddLine(shapeType, sxoff, syoff, exoff, eyoff
          , width, height, xlsxDrawValue, rowOffset);
      }
      else {
        xlsCore.AddLine(shapeType, sxoff, syoff, exoff, eyoff
          , width, height, xlsDrawValue, rowOffset, sheetNo);
      }
    }

    /// <summary>
    /// Same flow as AddLine: remap the shape type, then for xlsx select the sheet when sheetNo &gt;
    /// 0, then pass the active draw value.
    /// </summary>
    internal void AddShape(int shapeType, int sxoff, int syoff, int exoff, int eyoff
      , int width, int height, int rowOffset, int sheetNo) {

      shapeType = GetShapeType(shapeType);

      if(fileType == ExcelFileType.Xlsx) {
        if(sheetNo > 0) {
          this.SheetNo = sheetNo;
        }
        xlsxCore.AddShape(shapeType, sxoff, syoff, exoff, eyoff
          , width, height, xlsxDrawValue, rowOffset);
      }
      else {
        xlsCore.AddShape(shapeType, sxoff, syoff, exoff, eyoff
          , width, height, xlsDrawValue, rowOffset, sheetNo);
      }
    }

    /// <summary>
    /// Same flow as AddShape, with the text passed through to the engine unchanged.
    /// </summary>
    internal void AddTextBox(int shapeType, string text, int sxoff, int syoff, int exoff, int eyoff
      , int width, int height, int rowOffset, int sheetNo) {

      shapeType = GetShapeType(shapeType);

      if(fileType == ExcelFileType.Xlsx) {
        if(sheetNo > 0) {
          this.SheetNo = sheetNo;
        }
        xlsxCore.AddTextBox(shapeType, text, sxoff, syoff, exoff, eyoff
          , width, height, xlsxDrawValue, rowOffset);
      }
      else {
        xlsCore.AddTextBox(shapeType, text, sxoff, syoff, exoff, eyoff
          , width, height, xlsDrawValue, rowOffset, sheetNo);
      }
    }

    /// <summary>
    /// All outputs are ref parameters filled in by the active engine for the given font number.
    /// </summary>
    public void GetFont(int fontNo, ref string fontName, ref double fontPoint, ref int fontColor
      , ref int fontStyle, ref int fontULine) {

      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.GetFont(fontNo, ref fontName, ref fontPoint, ref fontColor
          , ref fontStyle, ref fontULine);
      }
      else {
        xlsCore.GetFont(fontNo, ref fontName, ref fontPoint, ref fontColor
          , ref fontStyle, ref fontULine);
      }
    }

    public void GetPageMode2(ref int paperSize, ref int scale, ref int orientation, ref int resolution) {

      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.GetPageMode2(ref paperSize, ref scale, ref orientation, ref resolution);
      }
      else {
        xlsCore.GetPageMode2(ref paperSize, ref scale, ref orientation, ref resolution);
      }
    }

    public void GetPaperSize(ref int height, ref int width, ref string paperName) {

      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.GetPaperSize(ref height, ref width, ref paperName);
      }
      else {
        xlsCore.GetPaperSize(ref height, ref width, ref paperName);
      }
    }


    /// <summary>
    /// margin, header and footer are ref parameters filled in by the active engine.
    /// </summary>
    public void GetMargin(ref Rectangle margin, ref Int16 header, ref Int16 footer) {
      if(fileType == ExcelFileType.Xlsx) {
        xlsxCore.GetMargin(ref margin, ref header, ref footer);
      }
      else {
        xlsCore.GetMargin(ref margin, ref header, ref footer);
      }
    }

    public double GetRowHeight(int row) {
      if(fileType == ExcelFileType.Xlsx) {
        return xlsxCore.GetRowHeight(row);
      }
      else {
        return xlsCore.GetRowHeight(row);
      }
    }

    /// <summary>
    /// Calls static parsers on the engine types, so no engine instance or open book is involved;
    /// only fileType decides which parser runs.
    /// </summary>
    internal bool A1toXYW(string A1String, ref int sx, ref int sy, ref int ex, ref int ey, ref int sRelativFlg, ref int eRelativFlg) {
      if(fileType == ExcelFileType.Xlsx) {
        return Xlsx.XlsxCore.XlsxSharedA1toXYW(A1String, ref sx, ref sy, ref ex, ref ey, ref sRelativFlg, ref eRelativFlg);
      }
      else {
        return Xls.XlsCore.XlsSharedA1toXYW(A1String, ref sx, ref sy, ref ex, ref ey, ref sRelativFlg, ref eRelativFlg);
      }
    }

    /// <summary>
    /// Read from whichever engine is active; an error recorded by the other engine is not visible
    /// here.
    /// </summary>
    internal ErrorNo ErrorNo {
      get {
        if(fileType == ExcelFileType.Xlsx) {
          return xlsxCore.ErrorNo;
        }
        else {
          return xlsCore.ErrorNo;
        }
      }
    }

    /// <summary>
    /// Turns a caller's shape code into the code the active engine expects. Each listed shape has a
    /// small code and a large alias. xlsx collapses both onto the small code and lets unlisted
    /// codes through unchanged. xls maps both to its own numbers and turns anything unlisted into
    /// -1.
    /// </summary>
    private int GetShapeType(int shapeType) {
      if(fileType == ExcelFileType.Xlsx) {
        // xlsx
        switch(shapeType) {
          // For example, 4178 and 3 both become 3 for xlsx, while for xls the same inputs become
          // 82.
          case 3:
          case 4178:
            shapeType = 3;
            break;
          case 4:
          case 4194:
            shapeType = 4;
            break;
          case 5:
          case 4114:
            shapeType = 5;
            break;
          case 6:
          case 4162:
            shapeType = 6;
            break;
          case 10:
          case 4994:
            shapeType = 10;
            break;
          case 26:
          case 4130:
            shapeType = 26;
            break;
          case 34:
          case 4434:
            shapeType = 34;
            break;
          case 73:
          case 4354:
            shapeType = 73;
            break;
          case 74:
          case 4450:
            shapeType = 74;
            break;
          case 82:
          case 5138:
            shapeType = 82;
            break;
          case 83:
          case 5442:
            shapeType = 83;
            break;
          case 90:
          case 5458:
            shapeType = 90;
            break;
          case 91:
          case 5474:
            shapeType = 91;
            break;
          case 94:
          case 7058:
            shapeType = 94;
            break;
          case 95:
          case 7074:
            shapeType = 95;
            break;
          case 131:
          case 4274:
            shapeType = 131;
            break;
        }
      }
      else {
        // xls
        switch(shapeType) {
          // These six codes (1, 7, 8, 11, 13, 35) are listed only for xls. For xlsx they pass
          // through unchanged, because the xlsx switch has no case and no default for them.
          case 1:
            shapeType = 322;
            break;
          case 7:
            shapeType = 114;
            break;
          case 8:
            shapeType = 130;
            break;
          case 11:
            shapeType = 146;
            break;
          case 13:
            shapeType = 162;
            break;
          case 35:
            shapeType = 50;
            break;
          case 3:
          case 4178:
            shapeType = 82;
            break;
          case 4:
          case 4194:
            shapeType = 98;
            break;
          case 5:
          case 4114:
            shapeType = 18;
            break;
          case 6:
          case 4162:
            shapeType = 66;
            break;
          case 10:
          case 4994:
            shapeType = 898;
            break;
          case 26:
          case 4130:
            shapeType = 34;
            break;
          case 34:
          case 4434:
            shapeType = 338;
            break;
          case 73:
          case 4354:
            shapeType = 258;
            break;
          case 74:
          case 4450:
            shapeType = 354;
            break;
          case 82:
          case 5138:
            shapeType = 1042;
            break;
          case 83:
          case 5442:
            shapeType = 1346;
            break;
          case 90:
          case 5458:
            shapeType = 1362;
            break;
          case 91:
          case 5474:
            shapeType = 1378;
            break;
          case 94:
          case 7058:
            shapeType = 2962;
            break;
          case 95:
          case 7074:
            shapeType = 2978;
            break;
          case 131:
          case 4274:
            shapeType = 178;
            break;
          // Any code not listed above becomes -1 for xls.
          default:
            shapeType = -1;
            break;
        }
      }
      return shapeType;
    }

    /// <summary>
    /// For xlsx only: when the engine says the value is a colour index, it is looked up through
    /// GetColorPal and then GetPalette, and converted to opaque ARGB. Non-index values, and every
    /// value for xls, are returned unchanged.
    /// </summary>
    private int GetColorRGB(int color) {
      if(fileType == ExcelFileType.Xlsx) {
        if(xlsxCore.IsIndex(color)) {
          uint lnColor = xlsxCore.GetColorPal(color);
          // An empty palette mapping (0) is replaced by 64 before the palette lookup.
          if(lnColor == 0) {
            lnColor = 64;
          }
          color = (int)xlsxCore.GetPalette((int)lnColor);
          // Swaps the lowest and third bytes and forces alpha to 0xFF. For example, 0x00112233
          // becomes 0xFF332211. unchecked is needed because 0xFF000000 does not fit in an int.
          color = unchecked((int)0xFF000000 | ((color >> 16) & 0x000000FF) | (color & 0x0000FF00) | ((color << 16) & 0x00FF0000));
        }
      }
      return color;
    }
  }
}
