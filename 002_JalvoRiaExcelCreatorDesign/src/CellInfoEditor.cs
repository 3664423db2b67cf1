/*
 * Hosts a tree editor for an Excel report template: a root book node, sheet nodes and item nodes,
 * each TreeNode carrying a CellInfo in its Tag that the PropertyGrid edits directly. Templates
 * come in through SetCellInfos and go out through GetCellInfos, which rewrites each CellInfo's
 * child list from the current tree order. Structural edits go through InsertNode or RemoveNode and
 * property edits through ModifyProperty; these push UndoRec entries that Undo and Redo replay, and
 * each raises EditModified. Dragging a tree node moves it, while dropped Excel data is handed to a
 * timer tick and turned into CellInfo subtrees, under different rules for Standard and
 * SectionReport templates.
 */
using System;
using System.Data;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Collections.Generic;
using System.Windows.Forms;
using JalvoRia.ExcelCreator.Design;

namespace JalvoRia.ExcelCreator.Design
{
	public partial class CellInfoEditor : UserControl
    {
        /// <summary>
        /// Win32 tree-view message that draws an insertion mark; wParam chooses before (0) or
        /// after, lParam is the item handle, and a zero handle removes the mark.
        /// </summary>
        private const uint TVM_SETINSERTMARK = 0x111Au;
        /// <summary>
        /// WM_VSCROLL with SB_LINEUP or SB_LINEDOWN scrolls the tree by one line while a drag
        /// hovers near its edge, see treeView_DragOver.
        /// </summary>
        private const uint WM_VSCROLL = 0x0115u;
        private const int SB_LINEUP = 0;
        private const int SB_LINEDOWN = 1;
        /// <summary>
        /// Example: with a margin of 6, a pointer at client Y 4 scrolls up, and one at Height - 3
        /// scrolls down.
        /// </summary>
        private const int scrollMargin = 6; // スクロール時の余白

        /// <summary>
        /// Node under the pointer during the last DragOver; DragDrop, the timer tick and the
        /// SetDropData methods all read it, and DragEnter resets it to null.
        /// </summary>
        private TreeNode dropTreeNode;
        /// <summary>
        /// True when a drop should go before dropTreeNode as its sibling, false when it should go
        /// into dropTreeNode. Only DragOver sets it.
        /// </summary>
        private bool insertMode;
        /// <summary>
        /// Effect chosen by the last DragOver; when it is None, DragDrop only cleans up.
        /// </summary>
        private DragDropEffects effect;
        /// <summary>
        /// Floating label that follows the pointer and shows what a drop would add.
        /// </summary>
        private TransparentLabel dropLabel;
        /// <summary>
        /// Drop arguments kept from DragDrop until timer_Tick processes the Excel drop.
        /// </summary>
        private DragEventArgs dragEventArgs;
        /// <summary>
        /// Clone of the selected node's CellInfo, taken on selection and after each ModifyProperty;
        /// it becomes the old value of the next Modify undo record.
        /// </summary>
        private CellInfo oldCellInfo;
        /// <summary>
        /// Source workbook and sheet names from the last Excel drag; drops use them to rename the
        /// book and sheet nodes.
        /// </summary>
        private string excelFileName = "";
        private string excelSheetName = "";
        /// <summary>
        /// Marker passed to ExcelDrop.GetVariableData when Shift is held during an Excel drop, and
        /// shown in the drag label.
        /// </summary>
        private string keyword = "**";
        /// <summary>
        /// Template model. Its ReportType switches the editing rules, and new CellInfos copy its
        /// DataSource. SetCellInfos replaces it.
        /// </summary>
        private Cells cells = new Cells();
        /// <summary>
        /// Passed unchanged to ExcelDrop.GetVariableData.
        /// </summary>
        private bool deleteKeyword = false;
        /// <summary>
        /// Undo and redo stacks, with the last element as the top. Every new recorded edit clears
        /// redoList.
        /// </summary>
        private List<UndoRec> undoList = new List<UndoRec>();
        private List<UndoRec> redoList = new List<UndoRec>();

        /// <summary>
        /// Kind of edit that an UndoRec reverses or replays.
        /// </summary>
        private enum Operation
        {
            Insert,
            Remove,
            Modify
        }

        /// <summary>
        /// One reversible edit. Insert and Remove use ParentNode, Index and Node; Modify uses Node
        /// plus the old and new CellInfo snapshots. Move marks the two records made by one MoveNode
        /// call, so Undo and Redo treat them as a single step.
        /// </summary>
        private class UndoRec
        {
            public Operation Operation;
            public TreeNode ParentNode;
            public int Index;
            public TreeNode Node;
            public CellInfo oldCellInfo;
            public CellInfo newCellInfo;
            public bool Move;
        }

		/// <summary>
		/// Builds the designer controls, then adds the drag label to this control rather than to
		/// the tree; DragOver shows and positions it.
		/// </summary>
		public CellInfoEditor()
		{
			InitializeComponent();

            // ドラッグ＆ドロップシール作成
            dropLabel = new TransparentLabel();
            dropLabel.BackColor = Color.Transparent;
            dropLabel.Text = "JalvoRia";
            dropLabel.Size = new System.Drawing.Size(192, 23);
            Controls.Add(dropLabel);
		}

        /// <summary>
        /// True while at least one edit can be undone.
        /// </summary>
        public bool CanUndo
        {
            get
            {
                return undoList.Count > 0;
            }
        }

        public bool CanRedo
        {
            get
            {
                return redoList.Count > 0;
            }
        }

        public string Keyword
        {
            get
            {
                return keyword;
            }
            set
            {
                keyword = value;
            }
        }

        /// <summary>
        /// True only when a node is selected and it is the root book node.
        /// </summary>
        public bool IsRootSelected
        {
            get
            {
                TreeNode selectNode = treeView.SelectedNode;
                if (selectNode == null)
                    return false;
                if (selectNode.Parent != null)
                    return false;
                return true;
            }
        }

        /// <summary>
        /// Set-only; forwards to the split container, so the tree and the property grid sit side by
        /// side or stacked.
        /// </summary>
        [Description("")]
        [Browsable(true)]
        [Category("動作")]
        public System.Windows.Forms.Orientation Orientation
        {
            set
            {
                splitContainer.Orientation = value;
            }
        }

        /// <summary>
        /// Set-only. DragOver also overwrites the value with the dragged file's name, and the name
        /// without its extension becomes the book ID on Excel drops.
        /// </summary>
        public string ExcelFileName
        {
            set
            {
                excelFileName = value;
            }
        }

        public string ExcelSheetName
        {
            set
            {
                excelSheetName = value;
            }
        }

        /// <summary>
        /// Forwards to the current Cells model. SetCellInfos replaces that model, and from then on
        /// the new model's own ReportType applies.
        /// </summary>
        public ReportType ReportType
        {
            set
            {
                if (cells != null)
                    cells.ReportType = value;
            }
        }

        /// <summary>
        /// Resets to a new template: a book node holding one sheet, plus three fixed sections under
        /// it in SectionReport mode. The Cells model is kept, so its ReportType and DataSource
        /// carry over.
        /// </summary>
        public void Clear()
        {
            excelFileName = "";
            excelSheetName = "";

            // Sheet kind 1 also serves as the image index of the sheet node.
            CellInfo sheetCellInfo = new CellInfo();
            sheetCellInfo.ID = "新しいシート";
            sheetCellInfo.InfoKind = 1;
            TreeNode sheetNode = new TreeNode();
            sheetNode.Text = sheetCellInfo.ID;
            sheetNode.ImageIndex = sheetNode.SelectedImageIndex = sheetCellInfo.InfoKind;
            sheetNode.Tag = sheetCellInfo;

            // CellInfoの作成
            CellInfo cellInfo = new CellInfo();
            cellInfo.ID = "新しいブック";
            // The book's kind is 0 for Standard and -1 otherwise; its node image is set to 0 in
            // both cases.
            cellInfo.InfoKind = cells.ReportType == ReportType.Standard ? 0 : -1;
            // The book copies the model's DataSource; a later SetDataset call overwrites it
            // together with every other node.
            cellInfo.CellValue.DataSource = cells.DataSource;
            TreeNode node = new TreeNode();
            node.Text = cellInfo.ID;
            node.ImageIndex = node.SelectedImageIndex = 0;
            node.Nodes.Add(sheetNode);
            node.Tag = cellInfo;

            // Section templates start with header, detail and footer on rows 0, 1 and 2, each
            // spanning columns 0 to 1, with kinds 3, 2 and 4. AddSectionNode and
            // GetDropDataCellInfo2 use the sum of these kinds, 9, to find a missing section.
            if (cells.ReportType == ReportType.SectionReport)
            {
                CellInfo cellInfoReportHeader = new CellInfo();
                cellInfoReportHeader.ID = "レポートヘッダ";
                cellInfoReportHeader.CellPosition.StartRowIndex = 0;
                cellInfoReportHeader.CellPosition.StartColumnIndex = 0;
                cellInfoReportHeader.CellPosition.EndRowIndex = 0;
                cellInfoReportHeader.CellPosition.EndColumnIndex = 1;
                cellInfoReportHeader.CellPosition.RangeCell = true;
                cellInfoReportHeader.InfoKind = 3;
                TreeNode reportHeaderNode = new TreeNode();
                reportHeaderNode.Text = cellInfoReportHeader.ID;
                reportHeaderNode.ImageIndex = reportHeaderNode.SelectedImageIndex = 2;
                reportHeaderNode.Tag = cellInfoReportHeader;
                sheetNode.Nodes.Add(reportHeaderNode);
                
                CellInfo cellInfoDetail = new CellInfo();
                cellInfoDetail.ID = "明細";
                cellInfoDetail.CellPosition.StartRowIndex = 1;
                cellInfoDetail.CellPosition.StartColumnIndex = 0;
                cellInfoDetail.CellPosition.EndRowIndex = 1;
                cellInfoDetail.CellPosition.EndColumnIndex = 1;
                cellInfoDetail.CellPosition.RangeCell = true;
                cellInfoDetail.InfoKind = 2;
                TreeNode detailNode = new TreeNode();
                detailNode.Text = cellInfoDetail.ID;
                detailNode.ImageIndex = detailNode.SelectedImageIndex = 2;
                detailNode.Tag = cellInfoDetail;
                sheetNode.Nodes.Add(detailNode);
                
                CellInfo cellInfoReportFooter = new CellInfo();
                cellInfoReportFooter.ID = "レポートフッタ";
                cellInfoReportFooter.CellPosition.StartRowIndex = 2;
                cellInfoReportFooter.CellPosition.StartColumnIndex = 0;
                cellInfoReportFooter.CellPosition.EndRowIndex = 2;
                cellInfoReportFooter.CellPosition.EndColumnIndex = 1;
                cellInfoReportFooter.CellPosition.RangeCell = true;
                cellInfoReportFooter.InfoKind = 4;
                TreeNode reportFooterNode = new TreeNode();
                reportFooterNode.Text = cellInfoReportFooter.ID;
                reportFooterNode.ImageIndex = reportFooterNode.SelectedImageIndex = 2;
                reportFooterNode.Tag = cellInfoReportFooter;
                sheetNode.Nodes.Add(reportFooterNode);
            }

            // BeginUpdate and EndUpdate rebuild the tree without a redraw per node; focusing and
            // selecting the root then makes the grid show the book.
            treeView.BeginUpdate();
            treeView.Nodes.Clear();
            treeView.Nodes.Add(node);
            treeView.ExpandAll();
            treeView.EndUpdate();
            treeView.Focus();
            treeView.SelectedNode = treeView.Nodes[0];

            // A fresh template starts with empty stacks, because old records point at nodes that
            // are no longer in the tree.
            this.ClearUndo();

            this.OnEditModified();
        }

        /// <summary>
        /// Loads a template: builds the node tree recursively from BookInfo, selects the root and
        /// adopts the given model. Undo history is cleared and EditModified is raised.
        /// </summary>
        public void SetCellInfos(Cells cells)
        {
            treeView.BeginUpdate();
            treeView.Nodes.Clear();
            // GetNode builds the whole subtree, and each node's Tag is the model's own CellInfo
            // object.
            treeView.Nodes.Add(GetNode(cells.BookInfo, cells.BookInfo.InfoKind));
            treeView.ExpandAll();
            treeView.EndUpdate();
            treeView.SelectedNode = treeView.Nodes[0];
            
            this.cells = cells;

            this.ClearUndo();
            this.OnEditModified();
        }

        // CellInfoの取得

        public Cells GetCellInfos()
        {
            // With no model, a new Cells wraps the tree. Otherwise the existing model gets a new
            // BookInfo and keeps its other settings, such as ReportType and DataSource.
            if (cells == null)
            {
                Cells cellsNew = new Cells();
                cellsNew.BookInfo = this.GetCellInfo(treeView.Nodes[0]);
                return cellsNew;
            }
            else
            {
                // GetCellInfo rewrites the child lists of the Tag objects in place, so the
                // returned tree shares its objects with the nodes and later grid edits change it
                // too.
                cells.BookInfo = this.GetCellInfo(treeView.Nodes[0]);
                return cells;
            }
        }
        
        // 各CellInfoにDataSetを設定
        
        public void SetDataset(DataSet dataSet)
        {
            // Stores the DataSet on the model, which CellInfos created later copy, and pushes it
            // into every CellInfo already in the tree. Does nothing while the model is null.
            if (cells != null)
            {
                cells.DataSource = dataSet;
                TreeNodeCollection tree = treeView.Nodes;
                foreach (TreeNode child in tree)
                    CallRecursive(child, dataSet);
            }
        }

        /// <summary>
        /// Depth-first over a node and all its descendants; every Tag must be a CellInfo or the
        /// cast throws.
        /// </summary>
        private void CallRecursive(TreeNode treeNode, DataSet dataSet)
        {
            CellInfo cell = (CellInfo)treeNode.Tag;
            cell.CellValue.DataSource = dataSet;
            foreach (TreeNode child in treeNode.Nodes)
                CallRecursive(child, dataSet);
        }

        /// <summary>
        /// Moves node under parentNode to index, where index counts positions before the node is
        /// taken out. The move is a Remove followed by an Insert, both flagged Move, so one Undo or
        /// Redo handles the pair.
        /// </summary>
        public void MoveNode(TreeNode parentNode, int index, TreeNode node)
        {
            // 同じ親で何個か先に移動する場合、一つ飛ばして移動すると（new index != old index）となるため調整する
            if (node.Parent == parentNode  &&  index > node.Index)
            {
                // Example: siblings A, B, C, D, with B (index 1) moved to index 3 (before D).
                // After B is removed, D sits at 2, so index becomes 2. Moving B to index 2 gives
                // 1, its own place, and the method returns without a change or an undo record.
                index--;
                if (index == node.Index)
                    return;
            }

            // 新しい親へ移動
            this.RemoveNode(node.Parent, node.Index, node);
            // The removal comes first, so the adjusted index refers to the list without the node;
            // a node cannot sit in two collections at once.
            this.InsertNode(parentNode, index, node);
            // 移動は２つで一つのUndo操作として行う：）
            undoList[undoList.Count - 2].Move = true;
            // These are the two records just pushed by the removal and the insert; Undo reads the
            // Move flag on the top record to decide to pop two.
            undoList[undoList.Count - 1].Move = true;
        }

        /// <summary>
        /// Records an insert into parentNode.Nodes at index, then performs it; index may equal the
        /// current count, which appends. The record keeps the parent and the index, so Undo removes
        /// at that same index.
        /// </summary>
        public void InsertNode(TreeNode parentNode, int index, TreeNode node)
        {
            // Undoレコード作成
            UndoRec undoRec = new UndoRec();
            undoRec.Operation = Operation.Insert;
            undoRec.ParentNode = parentNode;
            undoRec.Index = index;
            undoRec.Node = node;            
            undoRec.oldCellInfo = null;
            undoRec.newCellInfo = null;
            undoRec.Move = false;
            undoList.Add(undoRec);
            // A new edit makes anything undone earlier unreachable.
            if (redoList.Count > 0)
                redoList.Clear();
            // 項目追加
            parentNode.Nodes.Insert(index, node);
            // 編集されたことを通知
            OnEditModified();
        }
            
        /// <summary>
        /// Records a removal of the child at index, then performs it. Callers pass node.Index, and
        /// the record keeps the node with its subtree, so Undo can put it back in the same place.
        /// </summary>
        public void RemoveNode(TreeNode parentNode, int index, TreeNode node)
        {
            // Undoレコード作成
            UndoRec undoRec = new UndoRec();
            undoRec.Operation = Operation.Remove;
            undoRec.ParentNode = parentNode;
            undoRec.Index = index;
            undoRec.Node = node;
            undoRec.oldCellInfo = null;
            undoRec.newCellInfo = null;
            undoRec.Move = false;
            undoList.Add(undoRec);
            if (redoList.Count > 0)
                redoList.Clear();
            // 項目削除
            parentNode.Nodes.RemoveAt(index);
            // 編集されたことを通知
            OnEditModified();
        }

        // 編集されたプロパティの取得

        public void ModifyProperty()
        {
            // 選択項目取得
            TreeNode node = treeView.SelectedNode;
            // Undoレコード作成
            UndoRec undoRec = new UndoRec();
            // Records a property edit of the selected node. The old value is the snapshot taken on
            // selection or by the previous call, and the new value is a clone of what the grid now
            // holds. Needs a selected node and a CellInfo in the grid.
            undoRec.Operation = Operation.Modify;
            undoRec.ParentNode = node.Parent;
            undoRec.Index = node.Index;
            undoRec.Node = node;
            undoRec.oldCellInfo = oldCellInfo;
            // Cloned so the record stays as it is while the grid keeps editing the live Tag
            // object.
            undoRec.newCellInfo = (CellInfo)((CellInfo)propertyGrid.SelectedObject).Clone();
            undoRec.Move = false;
            undoList.Add(undoRec);
            if (redoList.Count > 0)
                redoList.Clear();
            // The new clone becomes the baseline, so successive edits chain: each record's old
            // value is the same object as the previous record's new value.
            oldCellInfo = undoRec.newCellInfo;
            // 編集されたことを通知
            OnEditModified();
        }

        // 元に戻す

        public void Undo()
        {
            // Pops the top record, or the top two when it is flagged Move, and applies the inverse
            // of each. For a move the insert is undone first, and then the removal puts the node
            // back at its old index, so the indices match what was recorded.
            if (undoList.Count == 0)
                return;
            for (int i = undoList[undoList.Count - 1].Move ? 2 : 1; i > 0; i--)
            {
                UndoRec undoRec = undoList[undoList.Count - 1];
                switch (undoRec.Operation)
                {
                    // 追加となる操作の取消しなので削除
                    case Operation.Insert:
                        // Relies on the tree having the same shape as right after the insert; that
                        // holds while every change goes through these stacks.
                        undoRec.ParentNode.Nodes.RemoveAt(undoRec.Index);
                        break;
                    // 削除となる操作の取消しなので追加
                    case Operation.Remove:
                        undoRec.ParentNode.Nodes.Insert(undoRec.Index, undoRec.Node);
                        break;
                    // 項目編集はプロパティを元に戻す
                    case Operation.Modify:
                        // The node is found again by its current position on screen. If no node is
                        // at that point, the CellInfo is left as it is, but the record still moves
                        // to the redo list.
                        TreeNode node = treeView.GetNodeAt(undoRec.Node.Bounds.Location);
                        if (node != null)
                        {
                            // The Tag is replaced by a copy of the stored clone, not copied into.
                            // From now on this node refers to a different CellInfo object than
                            // before.
                            node.Tag = (CellInfo)undoRec.oldCellInfo.Clone();
                            // Text, selection and grid are synced to the restored value, and the
                            // baseline snapshot is reset to a separate clone of it.
                            node.Text = undoRec.oldCellInfo.ID;
                            treeView.SelectedNode = node;
                            propertyGrid.SelectedObject = node.Tag;
                            oldCellInfo = (CellInfo)undoRec.oldCellInfo.Clone();
                        }
                        break;
                }
                // The same record object moves to redoList, so Redo replays exactly this edit.
                undoList.Remove(undoRec);
                redoList.Add(undoRec);
            }

            // 編集されたことを通知
            OnEditModified();
        }

        public void Redo()
        {
            // Mirror of Undo. After a move is undone, redoList ends with the Remove record flagged
            // Move, so two records are replayed in order: the removal first, then the insert.
            if (redoList.Count == 0)
                return;
            for (int i = redoList[redoList.Count - 1].Move ? 2 : 1; i > 0; i--)
            {
                UndoRec redoRec = redoList[redoList.Count - 1];
                switch (redoRec.Operation)
                {
                    // 追加となる操作なので追加
                    case Operation.Insert:
                        redoRec.ParentNode.Nodes.Insert(redoRec.Index, redoRec.Node);
                        break;
                    // 削除となる操作なので削除
                    case Operation.Remove:
                        redoRec.ParentNode.Nodes.RemoveAt(redoRec.Index);
                        break;
                    // 項目編集
                    case Operation.Modify:
                        // Found by its position on screen as in Undo; the stored new value is
                        // cloned, so later grid edits leave the record unchanged.
                        TreeNode node = treeView.GetNodeAt(redoRec.Node.Bounds.Location);
                        if (node != null)
                        {
                            node.Tag = (CellInfo)redoRec.newCellInfo.Clone();
                            node.Text = redoRec.newCellInfo.ID;
                            treeView.SelectedNode = node;
                            propertyGrid.SelectedObject = node.Tag;
                            oldCellInfo = (CellInfo)redoRec.newCellInfo.Clone();
                        }
                        break;
                }
                redoList.Remove(redoRec);
                undoList.Add(redoRec);
            }

            // 編集されたことを通知
            OnEditModified();
        }

        /// <summary>
        /// Empties both stacks; called whenever the whole tree is replaced.
        /// </summary>
        public void ClearUndo()
        {
            undoList.Clear();
            redoList.Clear();
        }

        /// <summary>
        /// Removes the selected node only when the tree has focus, the node is not the root, and
        /// its kind is above 1, so books and sheets survive the Delete key.
        /// </summary>
        public void Delete()
        {
            if (treeView.Focused)
            {
                if (treeView.SelectedNode != null)
                {
                    TreeNode node = treeView.SelectedNode;
                    if (node.Parent != null && ((CellInfo)node.Tag).InfoKind > 1)
                        this.RemoveNode(node.Parent, node.Index, node);
                }
            }
        }

        /// <summary>
        /// Adds nodes for externally supplied drop data, one per element, under the Standard rules
        /// and with the dropTreeNode and insertMode left by the last DragOver. An element whose
        /// GetDropDataCellInfo result is null, such as a cancelled repeat dialog, is skipped.
        /// </summary>
        public void SetData(DropData[] dropDataArray)
        {
            if (dropDataArray == null)
                return;
            if (dropDataArray.Length == 0)
                return;
            foreach (DropData dropData in dropDataArray)
            {
                CellInfo cellInfo = this.GetDropDataCellInfo(dropData);
                if (cellInfo != null)
                {
                    // The drop data's cell type replaces whatever GetDropDataCellInfo set.
                    cellInfo.CellType = dropData.cellType;
                    // ブック
                    TreeNode bookNode = treeView.Nodes[0];
                    CellInfo bookCellInfo = (CellInfo)bookNode.Tag;
                    // Every drop renames the book after the current Excel file name without its
                    // extension.
                    bookCellInfo.ID = Path.GetFileNameWithoutExtension(excelFileName);
                    bookNode.Text = Path.GetFileNameWithoutExtension(excelFileName);
                    // Without a prior DragOver, the target falls back to the book's first child,
                    // the first sheet.
                    if (dropTreeNode == null)
                        dropTreeNode = bookNode.FirstNode;
                    TreeNode node = this.GetNode(cellInfo, 2);
                    if (insertMode)
                    {
                        // Insert mode places the new node before the target, as its sibling.
                        this.InsertNode(dropTreeNode.Parent, dropTreeNode.Index, node);
                        node.Expand();
                        treeView.SelectedNode = node;
                    }
                    else
                    {
                        // シート
                        CellInfo sheetCellInfo = (CellInfo)dropTreeNode.Tag;
                        // Dropping onto a sheet renames it after the Excel sheet the data came
                        // from.
                        if (sheetCellInfo.InfoKind == 1)
                        {
                            sheetCellInfo.ID = excelSheetName;
                            sheetCellInfo.SheetName = excelSheetName;
                            dropTreeNode.Text = excelSheetName;
                        }
                        // 項目
                        TreeNode dropNode = dropTreeNode;
                        // A single-cell item cannot hold children, so the drop goes to its parent
                        // instead; sheets and range items take the drop themselves.
                        if (!((CellInfo)dropNode.Tag).CellPosition.RangeCell && ((CellInfo)dropNode.Tag).InfoKind == 2)
                            dropNode = dropTreeNode.Parent;
                        this.InsertNode(dropNode, dropTreeNode.Nodes.Count, node);
                        dropNode.Expand();
                        treeView.SelectedNode = dropNode;
                    }
                    // Refresh makes the grid show IDs that were written straight into the tags.
                    propertyGrid.Refresh();
                }
            }
        }

        // 子に追加ボタンイベント

        private void addChildButton_Click(object sender, EventArgs e)
        {
            // Adds a child under the selected node: a sheet under the book, an item under a sheet
            // or a range item, or, in SectionReport mode, a section under a sheet. The toolbar
            // button and the context menu both call it.
            TreeNode node = treeView.SelectedNode;
            if (node == null)
                return;
            // The book (image 0) gets a new sheet from this command only while it has no children.
            if (node.ImageIndex == 0)
                if (node.NextNode != null || node.FirstNode != null)
                    return;
            // Single-cell items (image 2 without RangeCell) take no children.
            if (node.ImageIndex == 2 && !((CellInfo)node.Tag).CellPosition.RangeCell)
                return;
            // In SectionReport mode a sheet takes at most three sections, each added by
            // AddSectionNode; items below sections follow the general path.
            if (cells.ReportType == ReportType.SectionReport)
            {
                if (node.ImageIndex == 1 && node.Nodes.Count == 3)
                    return;
                else if (node.ImageIndex == 1)
                {
                    this.AddSectionNode(node);
                    return;
                }
            }
            CellInfo cellInfo = new CellInfo();
            cellInfo.ID = node.ImageIndex == 0 ? "新しいシート" : "新しい項目";
            // The kind follows the parent: 1 under the book and 2 anywhere else. It also serves as
            // the image index.
            cellInfo.InfoKind = node.ImageIndex == 0 ? 1 : 2;
            if (cellInfo.InfoKind == 2)
                cellInfo.CellValue.DataSource = cells.DataSource;
            TreeNode childNode = new TreeNode();
            childNode.Text = cellInfo.ID;
            childNode.ImageIndex = childNode.SelectedImageIndex = cellInfo.InfoKind;
            childNode.Tag = cellInfo;
            // Appends as the last child through InsertNode, so the addition can be undone, then
            // keeps the parent selected.
            this.InsertNode(node, node.Nodes.Count, childNode);
            node.Expand();
            treeView.SelectedNode = node;
        }

        /// <summary>
        /// Adds the next section to a sheet in SectionReport mode. With fewer than two sections
        /// present it adds a detail; with two present it adds whichever of kinds 2, 3 and 4 is
        /// missing, found as 9 minus the two present kinds.
        /// </summary>
        private void AddSectionNode(TreeNode selectNode)
        {
            int infoKind = 2;
            // A sheet that already holds three nodes gets nothing.
            if (selectNode.Nodes.Count > 2)
                return;
            if (selectNode.Nodes.Count == 2)
            {
                int kind1 = ((CellInfo)selectNode.Nodes[0].Tag).InfoKind;
                int kind2 = ((CellInfo)selectNode.Nodes[1].Tag).InfoKind;
                // Example: header 3 and detail 2 present gives 9 - 5 = 4, a footer.
                infoKind = 9 - (kind1 + kind2);
            }
            CellInfo cellInfo = new CellInfo();
            if (infoKind == 2)
                cellInfo.ID = "明細";
            else if (infoKind == 3)
                cellInfo.ID = "レポートヘッダ";
            else
                cellInfo.ID = "レポートフッタ";
            // Rows follow from the kind: detail 2 gives row 1, header 3 gives 3 - 3 = 0, and
            // footer 4 gives 4 - 3 = 1. Columns always span 0 to 1.
            cellInfo.CellPosition.StartRowIndex = infoKind == 2 ? infoKind - 1 : infoKind - 3;
            cellInfo.CellPosition.StartColumnIndex = 0;
            cellInfo.CellPosition.EndRowIndex = infoKind == 2 ? infoKind - 1 : infoKind - 3;
            cellInfo.CellPosition.EndColumnIndex = 1;
            cellInfo.CellPosition.RangeCell = true;
            cellInfo.InfoKind = infoKind;
            // Only detail sections get the model's DataSource.
            if (cellInfo.InfoKind == 2)
                cellInfo.CellValue.DataSource = cells.DataSource;
            TreeNode node = new TreeNode();
            node.Text = cellInfo.ID;
            // Section nodes use image 2 whatever their kind.
            node.ImageIndex = node.SelectedImageIndex = 2;
            node.Tag = cellInfo;
            this.InsertNode(selectNode, selectNode.Nodes.Count, node);
            selectNode.Expand();
            treeView.SelectedNode = selectNode;
        }

        // 上に移動ボタンイベント

        private void moveUpButton_Click(object sender, EventArgs e)
        {
            // Moves the selected node one step up, under rules that depend on its level and on the
            // report type, and keeps it selected; MoveNode records the move for undo.
            TreeNode node = treeView.SelectedNode;
            if (node != null)
            {
                if (node.Parent != null)
                {
                    // A sheet, whose parent is the book, moves before the sheet above it.
                    if (node.Parent.Parent == null)
                    {
                        if (node.PrevNode != null)
                        {
                            TreeNode parentNode = node.PrevNode;
                            this.MoveNode(parentNode.Parent, parentNode.Index, node);
                        }
                    }
                    else if (cells.ReportType == ReportType.Standard)
                    {
                        if (node.PrevNode != null)
                        {
                            // Standard items: if the sibling above is a range, the node becomes
                            // that range's last child; otherwise it takes the sibling's index and
                            // lands before it.
                            bool range = ((CellInfo)node.PrevNode.Tag).CellPosition.RangeCell;
                            TreeNode pNode = range ? node.PrevNode : node.PrevNode.Parent;
                            this.MoveNode(pNode, range ? pNode.Nodes.Count : node.PrevNode.Index, node);
                        }
                        else if (node.Parent.Parent.Parent != null)
                        {
                            // A first child nested inside an item moves out to sit just before its
                            // parent. First children of a sheet stay put, because the book above
                            // the sheet has no parent.
                            TreeNode parentNode = node.Parent;
                            this.MoveNode(parentNode.Parent, parentNode.Index, node);
                        }
                    }
                    else
                    {
                        if (node.PrevNode != null)
                        {
                            // In SectionReport mode a node only moves before the sibling above it,
                            // within the same parent.
                            TreeNode parentNode = node.Parent;
                            this.MoveNode(parentNode, node.PrevNode.Index, node);
                        }
                    }
                }
                treeView.SelectedNode = node;
            }
        }

        // 下に移動ボタンイベント

        private void moveDownButton_Click(object sender, EventArgs e)
        {
            // Mirror of moving up. Example with sheets at indices 0 and 1: moving sheet 0 down
            // passes index 2, MoveNode lowers it to 1, and the two sheets swap.
            TreeNode node = treeView.SelectedNode;
            if (node != null)
            {
                if (node.Parent != null)
                {
                    if (node.Parent.Parent == null)
                    {
                        if (node.NextNode != null)
                        {
                            TreeNode parentNode = node.NextNode;
                            this.MoveNode(parentNode.Parent, parentNode.Index + 1, node);
                        }
                    }
                    else if (cells.ReportType == ReportType.Standard)
                    {
                        if (node.NextNode != null)
                        {
                            // If the next sibling is a range, the node becomes its first child
                            // (index 0); otherwise it is placed right after that sibling.
                            bool range = ((CellInfo)node.NextNode.Tag).CellPosition.RangeCell;
                            TreeNode pNode = range ? node.NextNode : node.NextNode.Parent;
                            this.MoveNode(pNode, range ? 0 : node.NextNode.Index + 1, node);
                        }
                        else if (node.Parent.Parent.Parent != null)
                        {
                            // The last child of a nested item moves out to sit right after its
                            // parent.
                            TreeNode parentNode = node.Parent;
                            this.MoveNode(parentNode.Parent, parentNode.Index + 1, node);
                        }
                    }
                    else
                    {
                        if (node.NextNode != null)
                        {
                            // SectionReport: one step down within the same parent.
                            TreeNode parentNode = node.Parent;
                            this.MoveNode(parentNode, node.NextNode.Index + 1, node);
                        }
                    }
                }
                treeView.SelectedNode = node;
            }
        }

        // 項目を削除ボタンイベント

        private void removeButton_Click(object sender, EventArgs e)
        {
            // Removes any node other than the root; unlike Delete, it has no kind check, and
            // AfterSelect disables this command for sheets.
            if (treeView.SelectedNode != null)
            {
                TreeNode node = treeView.SelectedNode;
                if (node.Parent != null)
                    this.RemoveNode(node.Parent, node.Index, node);
            }
        }

        // 選択判定

        private void treeView_AfterSelect(object sender, TreeViewEventArgs e)
        {
            // Binds the selected CellInfo to the grid, takes a snapshot of it as the baseline for
            // the next Modify record, and sets which toolbar and menu commands are enabled.
            TreeNode node = treeView.SelectedNode;
            propertyGrid.SelectedObject = node == null ? null : node.Tag;
            oldCellInfo = node == null ? null : (CellInfo)((CellInfo)node.Tag).Clone();
            int infoKind = ((CellInfo)node.Tag).InfoKind;
            // Adding a child is enabled below the root for kinds up to 3; the click handler
            // applies the finer rules.
            addChildButton.Enabled = node != null && node.Parent != null && infoKind <= 3;
            // Up is enabled with a previous sibling, or for a node at least three levels deep
            // (book, sheet, item, nested item), which can move out of its parent.
            moveUpButton.Enabled = node != null && node.Parent != null && (node.PrevNode != null || (node.Parent.Parent != null && node.Parent.Parent.Parent != null));
            moveDownButton.Enabled = node != null && node.Parent != null && (node.NextNode != null || (node.Parent.Parent != null && node.Parent.Parent.Parent != null));
            // Sheets (kind 1) cannot be removed from the toolbar or the menu.
            removeButton.Enabled = node != null && node.Parent != null && infoKind != 1;
            // Context menu items mirror the toolbar states.
            addChildMenuItem.Enabled = addChildButton.Enabled;
            moveUpMenuItem.Enabled = moveUpButton.Enabled;
            moveDownMenuItem.Enabled = moveDownButton.Enabled;
            removeMenuItem.Enabled = removeButton.Enabled;
        }

        // コンテキストメニューを右クリックで表示する

        private void treeView_MouseDown(object sender, MouseEventArgs e)
        {
            // A right-click selects the node under the pointer before the context menu opens, so
            // the menu commands act on the clicked node.
            if (e.Button == MouseButtons.Right)
            {
                TreeNode node = treeView.GetNodeAt(e.Location);
                if (node != null)
                {
                    treeView.SelectedNode = node;
                }
            }
        }

        // プロパティの値更新判定

        private void propertyGrid_PropertyValueChanged(object s, PropertyValueChangedEventArgs e)
        {
            // ID
            if (e.ChangedItem.Label == "ID")
                treeView.SelectedNode.Text = (string)e.ChangedItem.Value;
            // セル指定
            if (e.ChangedItem.Label == "セル位置")
            {
                // For the composite cell-position item, any negative coordinate restores the whole
                // previous position from e.OldValue.
                CellInfo cellInfo = (CellInfo)propertyGrid.SelectedObject;
                if (cellInfo.CellPosition.StartColumnIndex < 0 || cellInfo.CellPosition.StartRowIndex < 0 || cellInfo.CellPosition.EndColumnIndex < 0 || cellInfo.CellPosition.EndRowIndex < 0)
                    ((CellInfo)propertyGrid.SelectedObject).CellPosition = (CellPosition)e.OldValue;
            }
            // Single-coordinate edits below zero go back to their old value; for example, a start
            // row set to -1 returns to what it was.
            if (e.ChangedItem.Label == "開始行番号" && (int)e.ChangedItem.Value < 0)
                ((CellInfo)propertyGrid.SelectedObject).CellPosition.StartRowIndex = (int)e.OldValue;
            if (e.ChangedItem.Label == "開始列番号" && (int)e.ChangedItem.Value < 0)
                ((CellInfo)propertyGrid.SelectedObject).CellPosition.StartColumnIndex = (int)e.OldValue;
            if (e.ChangedItem.Label == "終了行番号" && (int)e.ChangedItem.Value < 0)
                ((CellInfo)propertyGrid.SelectedObject).CellPosition.EndRowIndex = (int)e.OldValue;
            if (e.ChangedItem.Label == "終了列番号" && (int)e.ChangedItem.Value < 0)
                ((CellInfo)propertyGrid.SelectedObject).CellPosition.EndColumnIndex = (int)e.OldValue;
            // A repeat setting with a length below 1 is restored as a whole; the standalone
            // interval item is checked the same way below.
            if (e.ChangedItem.Label == "繰返し")
            {
                CellInfo cellInfo = (CellInfo)propertyGrid.SelectedObject;
                if (cellInfo.RepeatInfo.RepeatLength < 1)
                    ((CellInfo)propertyGrid.SelectedObject).RepeatInfo = (RepeatInfo)e.OldValue;
            }
            if (e.ChangedItem.Label == "繰返し間隔" && (int)e.ChangedItem.Value < 1)
                ((CellInfo)propertyGrid.SelectedObject).RepeatInfo.RepeatLength = (int)e.OldValue;
            // プロパティ変更通知
            ModifyProperty();
            // Refresh redraws the grid, so reverted values show; ModifyProperty above has already
            // recorded the edit.
            propertyGrid.Refresh();
        }

        // ラベル編集完了判定

        private void treeView_AfterLabelEdit(object sender, NodeLabelEditEventArgs e)
        {
            // e.Label is null when the edit is cancelled, and then the ID is kept; ModifyProperty
            // is called in both cases.
            CellInfo cellInfo = (CellInfo)treeView.SelectedNode.Tag;
            if (e.Label != null)
                cellInfo.ID = e.Label;
            // プロパティ変更通知
            ModifyProperty();
            propertyGrid.Refresh();
        }

        // ラベルダブルクリック判定

        private void treeView_DoubleClick(object sender, EventArgs e)
        {
            // A double-click starts label editing, which the tree allows through LabelEdit.
            TreeNode node = treeView.SelectedNode;
            if (node != null)
                node.BeginEdit();
        }

        // ラベルキー判定

        private void treeView_KeyUp(object sender, KeyEventArgs e)
        {
            // F2 edits the label; Delete removes the item under Delete's rules.
            TreeNode node = treeView.SelectedNode;
            switch (e.KeyCode)
            {
                case Keys.F2:
                    if (node != null)
                        node.BeginEdit();
                    break;
                case Keys.Delete:
                    if (treeView.Focused)
                        this.Delete();
                    break;
            }
        }

        // ドラッグ＆ドロップ

        private void treeView_ItemDrag(object sender, ItemDragEventArgs e)
        {
            // Starts a move drag that carries the TreeNode itself; DragEnter and DragOver
            // recognise it by its type.
            this.DoDragDrop(e.Item, DragDropEffects.Move);
        }

        private void treeView_DragEnter(object sender, DragEventArgs e)
        {
            // Clears the previous target and prepares the label for either a tree node or Excel
            // data; any other format leaves the effect at None and returns.
            treeView.Focus();
            dropTreeNode = null;
            e.Effect = DragDropEffects.None;
            if (e.Data.GetDataPresent(typeof(System.Windows.Forms.TreeNode)))
            {
                e.Effect = DragDropEffects.Move;
                // The dragged node's text goes into the label.
                TreeNode treeNode = (TreeNode)(e.Data.GetData(typeof(System.Windows.Forms.TreeNode)));
                dropLabel.Text = treeNode.Text;
            }
            else if (e.Data.GetDataPresent("Link") || e.Data.GetDataPresent("DataInterchangeFormat"))
            {
                // ドラッグ開始のイベント追加 シートモジュールのドラッグ＆ドロップ無効化をするため
                this.OnTemplateEditorDragEnter();

                // Excel data arrives in the Link or DataInterchangeFormat clipboard formats, and
                // the host is told first so it can react to the drag.
                DropData dropData = ExcelDrop.GetDropData(e);
                e.Effect = DragDropEffects.Copy;
                // KeyState bit 4 is the Shift key; with it held, the drop scans for the keyword
                // instead of taking the cell range.
                if ((e.KeyState & 4) == 4)
                {
                    dropLabel.ForeColor = Color.Green;
                    dropLabel.Text = string.Format("変数指定({0})", keyword);
                }
                else
                {
                    dropLabel.ForeColor = Color.Blue;
                    dropLabel.Text = dropData.cell;
                }
            }
            else
                return;
            // The label stays hidden until DragOver places it over the tree.
            dropLabel.ForeColor = Color.Blue;
            dropLabel.Visible = false;
            dropLabel.BringToFront();
        }

        private void treeView_DragOver(object sender, DragEventArgs e)
        {
            // Ignores drags in formats that DragEnter did not accept.
            if (!(e.Data.GetDataPresent(typeof(TreeNode)) || e.Data.GetDataPresent("Link") || e.Data.GetDataPresent("DataInterchangeFormat")))
                return;

            // Screen coordinates from the event become tree client coordinates for hit-testing and
            // scrolling.
            Point pt = treeView.PointToClient(new Point(e.X, e.Y));
            
            // スクロール
            if (pt.Y < scrollMargin)
                SendMessage(treeView.Handle, WM_VSCROLL, (IntPtr)SB_LINEUP, (IntPtr)0);
            else if (pt.Y > (treeView.Bounds.Height - scrollMargin))
                SendMessage(treeView.Handle, WM_VSCROLL, (IntPtr)SB_LINEDOWN, (IntPtr)0);

            // Over empty space the target falls back to the last sheet, so a drop below the nodes
            // still has a place to go.
            TreeNode node = treeView.GetNodeAt(pt);
            if (node == null)
            {
                if (treeView.Nodes.Count > 0 && treeView.Nodes[0].Nodes.Count > 0)
                    node = treeView.Nodes[0].Nodes[treeView.Nodes[0].Nodes.Count - 1];
                if (node == null)
                    return;
            }
            // Each pass starts from None and into-mode, and the cases below raise them.
            dropTreeNode = node;
            insertMode = false;
            effect = DragDropEffects.None;
            // The root book is never a drop target, so the effect stays None over it.
            if (node.Parent != null)
            {
                if (e.Data.GetDataPresent(typeof(TreeNode)))
                {
                    // ツリー項目
                    TreeNode treeNode = (TreeNode)e.Data.GetData(typeof(TreeNode));
                    // A dragged sheet can only go before another sheet, and only while the pointer
                    // is in the top third of that sheet's row.
                    if (treeNode.Parent != null && treeNode.Parent.Parent == null)
                    {
                        // シート
                        if (node.Parent.Parent == null)
                        {
                            // Example: a row at Y 40 with height 18 has its top third ending at
                            // 46; at pointer Y 44 the drop goes before the target, and lower down
                            // the move is refused.
                            if (pt.Y < node.Bounds.Y + node.Bounds.Height / 3)
                            {
                                effect = DragDropEffects.Move;
                                insertMode = true;
                            }
                        }
                    }
                    else
                    {
                        // 項目
                        if (!IsChildNode(node, treeNode))
                            effect = DragDropEffects.Move;
                        // An item can drop anywhere except into its own subtree. Over an item
                        // rather than a sheet, the top third of the row means insert before it,
                        // and the rest means drop into it.
                        if (effect == DragDropEffects.Move && node.Parent.Parent != null)
                        {
                            if (pt.Y < node.Bounds.Y + node.Bounds.Height / 3)
                                insertMode = true;
                        }
                    }
                }
                else
                {
                    // エクセル
                    effect = DragDropEffects.Copy;
                    // Excel data is copied, with the same top-third rule on item rows. The file
                    // and sheet names are stored here because the drop handling reads them later.
                    if (node.Parent.Parent != null)
                    {
                        if (pt.Y < node.Bounds.Y + node.Bounds.Height / 3)
                            insertMode = true;
                    }
                    // ドロップファイル名保存
                    if (excelFileName != ExcelDrop.GetDropData(e).fileName)
                        excelFileName = ExcelDrop.GetDropData(e).fileName;
                    // ドロップシート名保存
                    if (excelSheetName != ExcelDrop.GetDropData(e).sheetName)
                        excelSheetName = ExcelDrop.GetDropData(e).sheetName;
                    // The label follows Shift changes during the drag: the keyword mode while it
                    // is held, the cell text otherwise.
                    if ((e.KeyState & 4) == 4)
                    {
                        dropLabel.ForeColor = Color.Green;
                        dropLabel.Text = string.Format("変数指定({0})", keyword);
                    }
                    else
                    {
                        dropLabel.ForeColor = Color.Blue;
                        dropLabel.Text = ExcelDrop.GetDropData(e).cell;
                    }
                }
            }
            // The label sits 20 pixels right of and below the pointer.
            dropLabel.Location = new Point(pt.X + 20, pt.Y + 20);
            dropLabel.Visible = true;
            e.Effect = effect;
            // 挿入マーク設定
            if (insertMode == false)
            {
                // In into-mode the target is highlighted by selecting it, unless its row lies
                // above the visible area. In insert mode the selection is cleared and the native
                // insertion mark shows instead.
                Rectangle rect = dropTreeNode.Bounds;
                // The row's Y plus its height at or above 0 means its bottom edge is not scrolled
                // above the top of the tree.
                if (rect.Y + dropTreeNode.Bounds.Height >= 0)
                    treeView.SelectedNode = dropTreeNode;
                else
                    treeView.SelectedNode = null;
            }
            else
            {
                treeView.SelectedNode = null;
            }
            // wParam 0 draws the mark before the item, and lParam 0 removes any mark.
            SendMessage(treeView.Handle, TVM_SETINSERTMARK, (IntPtr)0, (insertMode) ? dropTreeNode.Handle : (IntPtr)0);
        }

        /// <summary>
        /// Declares user32 SendMessage for the tree-view insert-mark and scroll messages.
        /// </summary>
        [System.Runtime.InteropServices.DllImport("user32.dll", EntryPoint = "SendMessage", CharSet = System.Runtime.InteropServices.CharSet.Unicode)]
        private static extern int SendMessage(IntPtr hWnd, uint Msg, IntPtr wParam, IntPtr lParam);

        /// <summary>
        /// Completes a drop. Tree nodes move at once through MoveNode, while Excel drops are handed
        /// to the timer. Every path hides the label and clears the insertion mark.
        /// </summary>
        private void treeView_DragDrop(object sender, DragEventArgs e)
        {
            if (dropTreeNode == null)
                return;
            // effect is whatever the last DragOver left.
            if (effect != DragDropEffects.None)
            {
                if (e.Data.GetDataPresent(typeof(TreeNode)))
                {
                    // ツリー項目
                    TreeNode treeNode = (TreeNode)e.Data.GetData(typeof(TreeNode));
                    // A node dropped onto itself falls through to the cleanup at the end.
                    if (treeNode != dropTreeNode)
                    {
                        if (insertMode)
                        {
                            // Inserting before a sibling is allowed on any target in Standard
                            // mode, but in SectionReport mode only within the node's own parent,
                            // which reorders without changing the level.
                            if (cells.ReportType == ReportType.Standard || (cells.ReportType == ReportType.SectionReport && treeNode.Parent == dropTreeNode.Parent))
                            {
                                this.MoveNode(dropTreeNode.Parent, dropTreeNode.Index, treeNode);
                                treeNode.Expand();
                                treeView.SelectedNode = treeNode;
                            }
                        }
                        else
                        {
                            // In SectionReport mode, into-mode moves nothing, though the drag
                            // visuals are still cleared below.
                            if (cells.ReportType == ReportType.Standard)
                            {
                                // The node becomes the last child of the target; the two branches
                                // differ only in which node ends up expanded and selected.
                                if (((CellInfo)dropTreeNode.Tag).CellPosition.RangeCell)
                                {
                                    this.MoveNode(dropTreeNode, dropTreeNode.Nodes.Count, treeNode);
                                    dropTreeNode.Expand();
                                    treeView.SelectedNode = dropTreeNode;
                                }
                                else
                                {
                                    this.MoveNode(dropTreeNode, dropTreeNode.Nodes.Count, treeNode);
                                    treeNode.Expand();
                                    treeView.SelectedNode = treeNode;
                                }
                            }
                        }
                        // This return skips the final selection restore, so the moved node or the
                        // target stays selected.
                        dropLabel.Visible = false;
                        SendMessage(treeView.Handle, TVM_SETINSERTMARK, (IntPtr)0, (IntPtr)0);
                        return;
                    }
                }
                if (e.Data.GetDataPresent("Link") || e.Data.GetDataPresent("DataInterchangeFormat"))
                {
                    // The host is told the drag has ended, the event arguments are stored, and
                    // timer_Tick builds the nodes, so DragDrop itself returns before that work
                    // runs.
                    if (dropTreeNode != null)
                    {
                        // シートモジュールのドラッグ＆ドロップ無効解除
                        this.OnTemplateEditorDropOver();
                        // タイマーで処理を遅延させるための引数設定
                        dragEventArgs = e;
                        // 遅延処理開始
                        timer.Start();
                        return;
                    }
                }
            }
            // Reached when no effect applied or a node was dropped on itself: restores the
            // selection and clears the drag visuals.
            treeView.SelectedNode = dropTreeNode;
            dropLabel.Visible = false;
            SendMessage(treeView.Handle, TVM_SETINSERTMARK, (IntPtr)0, (IntPtr)0);
        }

        private void treeView_DragLeave(object sender, EventArgs e)
        {
            // Restores the last target's selection and clears the label and the mark; the host's
            // drop-over event is raised even when no target was set.
            if (dropTreeNode != null)
            {
                treeView.SelectedNode = dropTreeNode;
                dropLabel.Visible = false;
                SendMessage(treeView.Handle, TVM_SETINSERTMARK, (IntPtr)0, (IntPtr)0);
            }
            this.OnTemplateEditorDropOver();
        }

        private void timer_Tick(object sender, EventArgs e)
        {
            // Stopped first so each Excel drop is processed only once.
            timer.Stop();
            // Shift-drop: each keyword match returned by ExcelDrop becomes a single-cell formula
            // item named after it.
            if ((dragEventArgs.KeyState & 4) == 4)
            {
                // When this is null or empty, only the drag visuals are cleared.
                VariableData[] variableData = ExcelDrop.GetVariableData(dragEventArgs, keyword, deleteKeyword);
                if (variableData != null && variableData.Length != 0)
                {
                    // ブック
                    TreeNode bookNode = treeView.Nodes[0];
                    CellInfo bookCellInfo = (CellInfo)bookNode.Tag;
                    bookCellInfo.ID = Path.GetFileNameWithoutExtension(excelFileName);
                    bookNode.Text = Path.GetFileNameWithoutExtension(excelFileName);
                    // シート
                    if (!insertMode)
                    {
                        // A sheet target is renamed only in into-mode; insert mode lands next to
                        // an item and leaves the sheet name as it is.
                        CellInfo sheetCellInfo = (CellInfo)dropTreeNode.Tag;
                        if (sheetCellInfo.InfoKind == 1)
                        {
                            sheetCellInfo.ID = excelSheetName;
                            sheetCellInfo.SheetName = excelSheetName;
                            dropTreeNode.Text = excelSheetName;
                        }
                    }
                    propertyGrid.Refresh();

                    foreach (VariableData item in variableData)
                    {
                        CellInfo cellInfo = new CellInfo();
                        cellInfo.ID = item.name;
                        // VariableData coordinates are 1-based and cell indices 0-based: x 3, y 5
                        // gives column 2, row 4.
                        cellInfo.CellPosition.StartColumnIndex = cellInfo.CellPosition.EndColumnIndex = item.x - 1;
                        cellInfo.CellPosition.StartRowIndex = cellInfo.CellPosition.EndRowIndex = item.y - 1;
                        cellInfo.CellValue.DataType = DataType.String;
                        cellInfo.CellType = CellType.Formula;
                        // Kind 2 and the model's DataSource, as for any item; the node gets image
                        // 2.
                        cellInfo.InfoKind = 2;
                        cellInfo.CellValue.DataSource = cells.DataSource;
                        TreeNode node = this.GetNode(cellInfo, 2);
                        if (insertMode)
                        {
                            // Each item goes before the same target, so the items end up in the
                            // order they were returned.
                            this.InsertNode(dropTreeNode.Parent, dropTreeNode.Index, node);
                            node.Expand();
                        }
                        else
                        {
                            // 項目
                            TreeNode dropNode = dropTreeNode;
                            // A single-cell item target passes the new items to its parent.
                            if (!((CellInfo)dropNode.Tag).CellPosition.RangeCell && ((CellInfo)dropNode.Tag).InfoKind == 2)
                                dropNode = dropTreeNode.Parent;
                            this.InsertNode(dropNode, dropTreeNode.Nodes.Count, node);
                            dropNode.Expand();
                            treeView.SelectedNode = dropNode;
                        }
                    }
                }
                dropLabel.Visible = false;
                SendMessage(treeView.Handle, TVM_SETINSERTMARK, (IntPtr)0, (IntPtr)0);
            }
            else
            {
                // A normal drop carries one DropData; an sx or sy of -1 means no position was
                // read, and then nothing is added.
                DropData dropData = ExcelDrop.GetDropData(dragEventArgs);
                if (dropData != null)
                    if (dropData.sx != -1 && dropData.sy != -1)
                    {
                        // 全列を含む場合は、縦方向への展開が不能のため何もしない
                        if (dropData.sx != 0 || dropData.ey < 1048576)
                        {
                            // The drop is skipped only when sx is 0 and ey reaches 1048576, one
                            // past the last 0-based row used for non-XLS files in
                            // GetDropDataCellInfo. Standard templates use SetDropData and section
                            // templates SetDropData2.
                            if (cells.ReportType == ReportType.Standard)
                                this.SetDropData(dropData);
                            else
                                this.SetDropData2(dropData);
                        }
                    }
                // Restores the selection to the target and clears the drag visuals.
                treeView.SelectedNode = dropTreeNode;
                dropLabel.Visible = false;
                SendMessage(treeView.Handle, TVM_SETINSERTMARK, (IntPtr)0, (IntPtr)0);
            }
        }

        // Excelデータをツリーノードにセットする処理（標準形式用）

        private void SetDropData(DropData dropData)
        {
            // Handles a single Excel drop for Standard templates: builds the CellInfo, possibly
            // through the repeat dialog, renames the book, then inserts before or into the target
            // as SetData does. A null CellInfo, such as from a cancelled dialog, adds nothing.
            CellInfo cellInfo = this.GetDropDataCellInfo(dropData);
            if (cellInfo != null)
            {
                TreeNode bookNode = treeView.Nodes[0];
                CellInfo bookCellInfo = (CellInfo)bookNode.Tag;
                bookCellInfo.ID = Path.GetFileNameWithoutExtension(excelFileName);
                bookNode.Text = Path.GetFileNameWithoutExtension(excelFileName);
                TreeNode node = this.GetNode(cellInfo, 2);
                if (insertMode)
                {
                    this.InsertNode(dropTreeNode.Parent, dropTreeNode.Index, node);
                    node.Expand();
                    treeView.SelectedNode = node;
                }
                else
                {
                    // シート
                    CellInfo sheetCellInfo = (CellInfo)dropTreeNode.Tag;
                    if (sheetCellInfo.InfoKind == 1)
                    {
                        sheetCellInfo.ID = excelSheetName;
                        sheetCellInfo.SheetName = excelSheetName;
                        dropTreeNode.Text = excelSheetName;
                    }
                    // 項目
                    TreeNode dropNode = dropTreeNode;
                    if (!((CellInfo)dropNode.Tag).CellPosition.RangeCell && ((CellInfo)dropNode.Tag).InfoKind == 2)
                        dropNode = dropTreeNode.Parent;
                    this.InsertNode(dropNode, dropTreeNode.Nodes.Count, node);
                    dropNode.Expand();
                    treeView.SelectedNode = dropNode;
                }
                propertyGrid.Refresh();
                dropLabel.Visible = false;
                SendMessage(treeView.Handle, TVM_SETINSERTMARK, (IntPtr)0, (IntPtr)0);
            }
        }

        // Excelデータをツリーノードにセットする処理（帳票形式用）
        
        private void SetDropData2(DropData dropData)
        {
            // Handles a drop for section templates. The CellInfo is shaped by the target's kind: a
            // range becomes a section, and a single cell becomes an item.
            CellInfo cellInfo = this.GetDropDataCellInfo2(dropData);
            // The target's CellInfo is read before the null check, so dropTreeNode must already be
            // set, as DragDrop ensures.
            CellInfo dropCellInfo = (CellInfo)dropTreeNode.Tag;
            if (cellInfo != null)
            {
                // A range that forms a detail cannot be dropped onto a single-cell item.
                if (cellInfo.InfoKind == 2 && cellInfo.CellPosition.RangeCell && dropCellInfo.InfoKind == 2 && !dropCellInfo.CellPosition.RangeCell)
                    return;
                TreeNode bookNode = treeView.Nodes[0];
                CellInfo bookCellInfo = (CellInfo)bookNode.Tag;
                bookCellInfo.ID = Path.GetFileNameWithoutExtension(excelFileName);
                bookNode.Text = Path.GetFileNameWithoutExtension(excelFileName);
                // GetNode2 returns a new node or, for a range dropped onto a node that is not a
                // sheet, the target node itself with its text, image and Tag rewritten.
                TreeNode node = this.GetNode2(cellInfo, cellInfo.InfoKind);
                if (insertMode)
                {
                    // In insert mode only single cells are inserted before the target; a range has
                    // already been written into the target by GetNode2.
                    if (!cellInfo.CellPosition.RangeCell)
                        this.InsertNode(dropTreeNode.Parent, dropTreeNode.Index, node);
                    node.Expand();
                    treeView.SelectedNode = node;
                }
                else
                {
                    // Onto a sheet: the sheet takes the Excel sheet name, and the new section or
                    // item is appended to it.
                    CellInfo sheetCellInfo = (CellInfo)dropTreeNode.Tag;
                    if (sheetCellInfo.InfoKind == 1)
                    {
                        sheetCellInfo.ID = excelSheetName;
                        sheetCellInfo.SheetName = excelSheetName;
                        dropTreeNode.Text = excelSheetName;
                        this.InsertNode(dropTreeNode, dropTreeNode.Nodes.Count, node);
                    }
                    else
                    {
                        // Onto a section or item: for a range, GetNode2 already rewrote the
                        // target, and MoveNode removes and reinserts that same node at its own
                        // index, giving Undo a move pair. A single cell is appended as a child.
                        if (cellInfo.CellPosition.RangeCell)
                            this.MoveNode(dropTreeNode.Parent, dropTreeNode.Index, node);
                        else
                            this.InsertNode(dropTreeNode, dropTreeNode.Nodes.Count, node);
                    }
                    node.Expand();
                    // The new or rewritten node is expanded and selected.
                    treeView.SelectedNode = node;
                }
                propertyGrid.Refresh();
                dropLabel.Visible = false;
                SendMessage(treeView.Handle, TVM_SETINSERTMARK, (IntPtr)0, (IntPtr)0);
            }
        }

        // ツリーノードにCellInfoをセット（標準形式用）

        private TreeNode GetNode(CellInfo cellInfo, int level)
        {
            // Builds the node subtree for a CellInfo recursively; kinds 3 and above share image 2.
            // The Tag is the CellInfo itself, not a copy, so grid edits write into the model.
            TreeNode node = new TreeNode();
            node.Text = cellInfo.ID;
            node.ImageIndex = node.SelectedImageIndex = (cellInfo.InfoKind <= 2) ? cellInfo.InfoKind : 2;
            node.Tag = cellInfo;
            foreach (CellInfo childInfo in cellInfo.CellInfoes)
            {
                node.Nodes.Add(this.GetNode(childInfo, childInfo.InfoKind));
            }
            return node;
        }

        // ツリーノードにCellInfoをセット（帳票形式用）

        private TreeNode GetNode2(CellInfo cellInfo, int level)
        {
            // A new node is made when the target is a sheet or the info is a single cell;
            // otherwise the drop target is reused and overwritten in its place. A reused node
            // keeps its existing children, and the new ones are appended after them.
            TreeNode node = ((CellInfo)dropTreeNode.Tag).InfoKind == 1 || !cellInfo.CellPosition.RangeCell ? new TreeNode() : dropTreeNode;
            node.Text = cellInfo.ID;
            node.ImageIndex = node.SelectedImageIndex = (cellInfo.InfoKind <= 2) ? cellInfo.InfoKind : 2;
            node.Tag = cellInfo;
            foreach (CellInfo childInfo in cellInfo.CellInfoes)
            {
                node.Nodes.Add(this.GetNode(childInfo, childInfo.InfoKind));
            }
            return node;
        }

        // ツリーノードからCellInfo取得

        private CellInfo GetCellInfo(TreeNode node)
        {
            // Walks the tree and rebuilds each CellInfo's CellInfoes from the current child order,
            // so moves and deletes in the tree carry into the model. A node without a Tag yields
            // null, which its parent then stores in its list.
            CellInfo cellInfo = (CellInfo)node.Tag;
            if (cellInfo == null)
                return null;
            cellInfo.CellInfoes.Clear();
            foreach (TreeNode child in node.Nodes)
                cellInfo.CellInfoes.Add(this.GetCellInfo(child));
            return cellInfo;
        }
        
        // DropData(Excelデータのドロップより取得したデータ)から各ノードに設定するCellInfoを作る（標準形式用）

        private CellInfo GetDropDataCellInfo(DropData dropData)
        {
            // DropData positions are 1-based, a 0 marks a whole row or column, and ex = ey = -1
            // marks a single cell. Here, a single cell at sx 2, sy 3 becomes column 1, row 2.
            if (dropData.ex == -1 && dropData.ey == -1)
            {
                // セル情報
                CellInfo cellInfo = new CellInfo();
                cellInfo.ID = dropData.cell;
                cellInfo.CellPosition.StartColumnIndex = dropData.sx - 1;
                cellInfo.CellPosition.StartRowIndex = dropData.sy - 1;
                cellInfo.CellPosition.EndColumnIndex = dropData.sx - 1;
                cellInfo.CellPosition.EndRowIndex = dropData.sy - 1;
                cellInfo.CellValue.DataType = dropData.dataType;
                cellInfo.RepeatInfo.RepeatType = RepeatType.None;
                cellInfo.InfoKind = 2;
                cellInfo.SheetName = dropData.sheetName;
                cellInfo.CellValue.DataSource = cells.DataSource;
                return cellInfo;
            }

            // 行または列が全て選択された場合
            if ((dropData.sy == 0 && dropData.sx == dropData.ex) || (dropData.sx == 0 && dropData.sy == dropData.ey))
            {
                // 最終列と最終行
                int lastColumn = cells.FileType == ExcelFileType.XLS ? 255 : 16383;
                // Last 0-based column and row: 255 and 65535 for XLS files, 16383 and 1048575
                // otherwise.
                int lastRow = cells.FileType == ExcelFileType.XLS ? 65535 : 1048575;

                // セル情報
                CellInfo cellInfo = new CellInfo();
                cellInfo.ID = dropData.cell;
                // A whole column has sy 0 and sx = ex; column 3 gives columns 2 to 2 and rows 0 to
                // lastRow. A whole row has sx 0 and spans columns 0 to lastColumn.
                cellInfo.CellPosition.StartColumnIndex = dropData.sx == 0 ? 0 : dropData.sx - 1;
                cellInfo.CellPosition.StartRowIndex = dropData.sy == 0 ? 0 : dropData.sy - 1;
                cellInfo.CellPosition.EndColumnIndex = dropData.sx == 0 ? lastColumn : dropData.ex - 1;
                cellInfo.CellPosition.EndRowIndex = dropData.sy == 0 ? lastRow : dropData.ey - 1;
                cellInfo.CellValue.DataType = dropData.dataType;
                cellInfo.RepeatInfo.RepeatType = RepeatType.None;
                cellInfo.InfoKind = 2;
                cellInfo.SheetName = dropData.sheetName;
                cellInfo.CellValue.DataSource = cells.DataSource;
                return cellInfo;
            }

            // 行または列が連続して選択された場合
            if ((dropData.sx == dropData.ex && dropData.sy != dropData.ey) || (dropData.sx != dropData.ex && dropData.sy == dropData.ey))
            {
                // セル範囲情報
                CellInfo cellInfo = new CellInfo();
                // A single row or a single column of several cells becomes a range item with one
                // child per cell. Example: sx = ex = 2 with sy 3 to ey 5 gives a range over column
                // 1, rows 2 to 4, and three children unless cells are merged.
                cellInfo.ID = dropData.cell;
                cellInfo.CellPosition.StartColumnIndex = dropData.sx - 1;
                cellInfo.CellPosition.StartRowIndex = dropData.sy - 1;
                cellInfo.CellPosition.EndColumnIndex = dropData.ex - 1;
                cellInfo.CellPosition.EndRowIndex = dropData.ey - 1;
                cellInfo.CellPosition.RangeCell = true;
                cellInfo.CellValue.DataType = dropData.dataType;
                cellInfo.RepeatInfo.RepeatType = RepeatType.None;
                cellInfo.InfoKind = 2;
                cellInfo.SheetName = dropData.sheetName;
                cellInfo.CellValue.DataSource = cells.DataSource;
                // 子のセル情報
                for (int r = dropData.sy; r <= dropData.ey; r++)
                {
                    for(int c = dropData.sx; c <= dropData.ex; c++)
                    {
                        // Cells covered by a merge but not at its top-left corner get no child.
                        if (this.CheckMergeCell(dropData, c, r))
                        {
                            CellInfo childCellInfo = new CellInfo();
                            childCellInfo.CellPosition.StartColumnIndex = c - 1;
                            childCellInfo.CellPosition.StartRowIndex = r - 1;
                            childCellInfo.CellPosition.EndColumnIndex = c - 1;
                            childCellInfo.CellPosition.EndRowIndex = r - 1;
                            childCellInfo.ID = childCellInfo.CellPosition.ToString();
                            childCellInfo.CellValue.DataType = dropData.dataType;
                            childCellInfo.RepeatInfo.RepeatType = RepeatType.None;
                            childCellInfo.InfoKind = 2;
                            childCellInfo.SheetName = dropData.sheetName;
                            childCellInfo.CellValue.DataSource = cells.DataSource;
                            cellInfo.CellInfoes.Add(childCellInfo);
                        }
                    }
                }
                return cellInfo;
            }
            
            // 範囲選択された場合

            // ダイアログで選択する
            RepeatTypeDialog dlg = new RepeatTypeDialog();
            // Vertical repeat needs real columns and more than one row, horizontal repeat needs
            // real rows and more than one column, and each-cell mode needs neither a whole row nor
            // a whole column.
            dlg.VerticalRadioButtonEnabled = dropData.sx != 0 && (dropData.sy != dropData.ey);
            dlg.HorizontalRadioButtonEnabled = dropData.sy != 0 && (dropData.sx != dropData.ex);
            dlg.EachRadioButtonEnabled = dropData.sx != 0 && dropData.sy != 0;
            // Cancelling returns null, and the caller adds nothing.
            if (dlg.ShowDialog() != DialogResult.OK)
                return null;

            CellInfo repeatCellInfo = new CellInfo();
            switch (dlg.RepeatKind)
            {
                // 縦に繰返し
                case 0:
                    // セル範囲情報
                    repeatCellInfo.ID = dropData.cell;
                    // Vertical repeat of the whole block. RepeatLength is its row count, so rows 2
                    // to 4 give 3; it is 0 when whole columns were dropped.
                    repeatCellInfo.CellPosition.StartColumnIndex = dropData.sx - 1;
                    repeatCellInfo.CellPosition.StartRowIndex = dropData.sy == 0 ? 0 : dropData.sy - 1;
                    repeatCellInfo.CellPosition.EndColumnIndex = dropData.ex - 1;
                    repeatCellInfo.CellPosition.EndRowIndex = dropData.ey == 0 ? 0 : dropData.ey - 1;
                    repeatCellInfo.CellPosition.RangeCell = true;
                    repeatCellInfo.RepeatInfo.RepeatType = RepeatType.Vertical;
                    repeatCellInfo.RepeatInfo.RepeatLength = dropData.sy == 0 ? 0 : dropData.ey - dropData.sy + 1;
                    repeatCellInfo.InfoKind = 2;
                    repeatCellInfo.SheetName = dropData.sheetName;
                    repeatCellInfo.CellValue.DataSource = cells.DataSource;
                    // 列が同じ場合はデータ列
                    if (dropData.sx == dropData.ex)
                    {
                        repeatCellInfo.CellValue.DataType = dropData.dataType;
                    }
                    // 列が異なる場合は子セル情報あり
                    else
                    {
                        // With several columns, the range is marked Header and gets one child per
                        // column on the block's first row.
                        repeatCellInfo.CellValue.DataType = DataType.Header;
                        for(int c = dropData.sx; c <= dropData.ex; c++)
                        {
                            CellInfo childCellInfo = new CellInfo();
                            childCellInfo.CellPosition.StartColumnIndex = c - 1;
                            childCellInfo.CellPosition.StartRowIndex = dropData.sy == 0 ? 0 : dropData.sy - 1;
                            childCellInfo.CellPosition.EndColumnIndex = c - 1;
                            childCellInfo.CellPosition.EndRowIndex = dropData.sy == 0 ? 0 : dropData.sy - 1;
                            childCellInfo.ID = childCellInfo.CellPosition.ToString();
                            childCellInfo.CellValue.DataType = dropData.dataType;
                            childCellInfo.RepeatInfo.RepeatType = RepeatType.None;
                            childCellInfo.InfoKind = 2;
                            childCellInfo.SheetName = dropData.sheetName;
                            childCellInfo.CellValue.DataSource = cells.DataSource;
                            repeatCellInfo.CellInfoes.Add(childCellInfo);
                        }
                    }
                    break;
                // 横に繰り返し
                case 1:
                    // セル範囲情報
                    repeatCellInfo.ID = dropData.cell;
                    // Horizontal repeat. RepeatLength is the column count, so columns 2 to 5 give
                    // 4; it is 0 for whole rows. With several rows, there is one child per row in
                    // the first column.
                    repeatCellInfo.CellPosition.StartColumnIndex = dropData.sx == 0 ? 0 : dropData.sx - 1;
                    repeatCellInfo.CellPosition.StartRowIndex = dropData.sy - 1;
                    repeatCellInfo.CellPosition.EndColumnIndex = dropData.ex == 0 ? 0 : dropData.ex - 1;
                    repeatCellInfo.CellPosition.EndRowIndex = dropData.ey - 1;
                    repeatCellInfo.CellPosition.RangeCell = true;
                    repeatCellInfo.RepeatInfo.RepeatType = RepeatType.Horizontal;
                    repeatCellInfo.RepeatInfo.RepeatLength = dropData.sx == 0 ? 0 : dropData.ex - dropData.sx + 1;
                    repeatCellInfo.InfoKind = 2;
                    repeatCellInfo.SheetName = dropData.sheetName;
                    repeatCellInfo.CellValue.DataSource = cells.DataSource;
                    // 行が同じ場合はデータ列
                    if (dropData.sy == dropData.ey)
                    {
                        repeatCellInfo.CellValue.DataType = dropData.dataType;
                    }
                    // 行が異なる場合は子セル情報あり
                    else
                    {
                        repeatCellInfo.CellValue.DataType = DataType.Header;
                        for (int r = dropData.sy; r <= dropData.ey; r++)
                        {
                            CellInfo childCellInfo = new CellInfo();
                            childCellInfo.CellPosition.StartColumnIndex = dropData.sx == 0 ? 0 : dropData.sx - 1;
                            childCellInfo.CellPosition.StartRowIndex = r - 1;
                            childCellInfo.CellPosition.EndColumnIndex = dropData.sx == 0 ? 0 : dropData.sx - 1;
                            childCellInfo.CellPosition.EndRowIndex = r - 1;
                            childCellInfo.ID = childCellInfo.CellPosition.ToString();
                            childCellInfo.CellValue.DataType = dropData.dataType;
                            childCellInfo.RepeatInfo.RepeatType = RepeatType.None;
                            childCellInfo.InfoKind = 2;
                            childCellInfo.SheetName = dropData.sheetName;
                            childCellInfo.CellValue.DataSource = cells.DataSource;
                            repeatCellInfo.CellInfoes.Add(childCellInfo);
                        }
                    }
                    break;
                // 範囲の繰返し
                case 2:
                    // セル範囲情報
                    repeatCellInfo.ID = dropData.cell;
                    // A block without repeat: a range with a child for every cell that no merge
                    // hides.
                    repeatCellInfo.CellPosition.StartColumnIndex = dropData.sx - 1;
                    repeatCellInfo.CellPosition.StartRowIndex = dropData.sy - 1;
                    repeatCellInfo.CellPosition.EndColumnIndex = dropData.ex - 1;
                    repeatCellInfo.CellPosition.EndRowIndex = dropData.ey - 1;
                    repeatCellInfo.CellValue.DataType = DataType.Header;
                    repeatCellInfo.CellPosition.RangeCell = true;
                    repeatCellInfo.RepeatInfo.RepeatType = RepeatType.None;
                    repeatCellInfo.InfoKind = 2;
                    repeatCellInfo.SheetName = dropData.sheetName;
                    repeatCellInfo.CellValue.DataSource = cells.DataSource;
                    // 子セル情報
                    for (int r = dropData.sy; r <= dropData.ey; r++)
                    {
                        for (int c = dropData.sx; c <= dropData.ex; c++)
                        {
                            if (this.CheckMergeCell(dropData, c, r))
                            {
                                CellInfo childCellInfo = new CellInfo();
                                childCellInfo.CellPosition.StartColumnIndex = c - 1;
                                childCellInfo.CellPosition.StartRowIndex = r - 1;
                                childCellInfo.CellPosition.EndColumnIndex = c - 1;
                                childCellInfo.CellPosition.EndRowIndex = r - 1;
                                childCellInfo.ID = childCellInfo.CellPosition.ToString();
                                childCellInfo.CellValue.DataType = dropData.dataType;
                                childCellInfo.RepeatInfo.RepeatType = RepeatType.None;
                                childCellInfo.InfoKind = 2;
                                childCellInfo.SheetName = dropData.sheetName;
                                childCellInfo.CellValue.DataSource = cells.DataSource;
                                repeatCellInfo.CellInfoes.Add(childCellInfo);
                            }
                        }
                    }
                    break;
                // 各セルが独立
                case 3:
                    // Each-cell mode keeps only the top-left cell, as a single-cell item.
                    repeatCellInfo.ID = dropData.cell;
                    repeatCellInfo.CellPosition.StartColumnIndex = dropData.sx - 1;
                    repeatCellInfo.CellPosition.StartRowIndex = dropData.sy - 1;
                    repeatCellInfo.CellPosition.EndColumnIndex = dropData.sx - 1;
                    repeatCellInfo.CellPosition.EndRowIndex = dropData.sy - 1;
                    repeatCellInfo.CellValue.DataType = dropData.dataType;
                    repeatCellInfo.RepeatInfo.RepeatType = RepeatType.None;
                    repeatCellInfo.InfoKind = 2;
                    repeatCellInfo.SheetName = dropData.sheetName;
                    repeatCellInfo.CellValue.DataSource = cells.DataSource;
                    break;
            }
            // A RepeatKind outside 0 to 3 returns the new CellInfo with only its defaults.
            return repeatCellInfo;
        }
        
        // DropData(Excelデータのドロップより取得したデータ)から各ノードに設定するCellInfoを作る（帳票形式用）

        private CellInfo GetDropDataCellInfo2(DropData dropData)
        {
            // Section-template version: the kind of the target node decides what the drop becomes.
            int infoKind = ((CellInfo)dropTreeNode.Tag).InfoKind;

            // A single cell is accepted only on a section or an item (kind 2 and above); on the
            // book or a sheet it yields null.
            if (dropData.ex == -1 && dropData.ey == -1)
            {
                // ドロップ先がブックまたはシートの場合はセル情報追加不能
                if (infoKind < 2)
                    return null;
                // セル情報
                CellInfo cellInfo = new CellInfo();
                cellInfo.ID = dropData.cell;
                cellInfo.CellPosition.StartColumnIndex = dropData.sx - 1;
                cellInfo.CellPosition.StartRowIndex = dropData.sy - 1;
                cellInfo.CellPosition.EndColumnIndex = dropData.sx - 1;
                cellInfo.CellPosition.EndRowIndex = dropData.sy - 1;
                cellInfo.CellValue.DataType = dropData.dataType;
                cellInfo.RepeatInfo.RepeatType = RepeatType.None;
                cellInfo.InfoKind = 2;
                cellInfo.SheetName = dropData.sheetName;
                cellInfo.CellValue.DataSource = cells.DataSource;
                return cellInfo;
            }

            // 行または列が全て選択された場合
            if ((dropData.sy == 0 && dropData.sx == dropData.ex) || (dropData.sx == 0 && dropData.sy == dropData.ey))
            {
                // Whole rows or columns are not accepted in section templates.
                return null;
            }

            // Dropped onto a section or item, the new range takes that node's kind, and
            // SetDropData2 then rewrites the node in place.
            int insertInfoKind = infoKind;

            // 範囲選択された場合

            if (infoKind == 1)
            {
                // Onto a sheet: nothing is added beyond three children. With two present, the
                // missing kind is 9 minus their sum, so detail 2 and footer 4 give header 3; with
                // fewer present, the kind stays the sheet's.
                int nodeCount = dropTreeNode.Nodes.Count;
                if (nodeCount > 2)
                    return null;
                if (nodeCount == 2)
                {
                    int kind1 = ((CellInfo)dropTreeNode.Nodes[0].Tag).InfoKind;
                    int kind2 = ((CellInfo)dropTreeNode.Nodes[1].Tag).InfoKind;
                    insertInfoKind = 9 - (kind1 + kind2);
                }
            }

            // セル範囲情報
            CellInfo cellInfo2 = new CellInfo();
            string insertID = dropData.cell;
            // Header and footer get fixed IDs, while other kinds keep the cell text.
            switch (insertInfoKind)
            {
                // レポートヘッダ
                case 3:
                    insertID = "レポートヘッダ";
                    break;
                // レポートフッタ
                case 4:
                    insertID = "レポートフッタ";
                    break;
            }
            cellInfo2.ID = insertID;
            cellInfo2.CellPosition.StartColumnIndex = dropData.sx - 1;
            // A row of 0, from a whole-column drop, maps to row 0 rather than -1.
            cellInfo2.CellPosition.StartRowIndex = dropData.sy == 0 ? 0 : dropData.sy - 1;
            cellInfo2.CellPosition.EndColumnIndex = dropData.ex - 1;
            cellInfo2.CellPosition.EndRowIndex = dropData.ey == 0 ? 0 : dropData.ey - 1;
            cellInfo2.CellPosition.RangeCell = true;
            // A detail repeats vertically by the block's row count and gets one child per column
            // on its first row; columns 2 to 4 give children for columns 1, 2 and 3.
            if (insertInfoKind == 2)
            {
                cellInfo2.RepeatInfo.RepeatType = RepeatType.Vertical;
                cellInfo2.RepeatInfo.RepeatLength = dropData.sy == 0 ? 0 : dropData.ey - dropData.sy + 1;
            }
            cellInfo2.InfoKind = insertInfoKind;
            cellInfo2.SheetName = dropData.sheetName;
            cellInfo2.CellValue.DataSource = cells.DataSource;
            // 明細なら、子セル情報の作成
            if (insertInfoKind == 2)
            {
                cellInfo2.CellValue.DataType = DataType.Header;
                for (int c = dropData.sx; c <= dropData.ex; c++)
                {
                    CellInfo childCellInfo = new CellInfo();
                    childCellInfo.CellPosition.StartColumnIndex = c - 1;
                    childCellInfo.CellPosition.StartRowIndex = dropData.sy == 0 ? 0 : dropData.sy - 1;
                    childCellInfo.CellPosition.EndColumnIndex = c - 1;
                    childCellInfo.CellPosition.EndRowIndex = dropData.sy == 0 ? 0 : dropData.sy - 1;
                    childCellInfo.ID = childCellInfo.CellPosition.ToString();
                    childCellInfo.CellValue.DataType = dropData.dataType;
                    childCellInfo.RepeatInfo.RepeatType = RepeatType.None;
                    childCellInfo.InfoKind = 2;
                    childCellInfo.SheetName = dropData.sheetName;
                    childCellInfo.CellValue.DataSource = cells.DataSource;
                    cellInfo2.CellInfoes.Add(childCellInfo);
                }
            }

            return cellInfo2;
        }

        // 子ノードか調べる

        private static bool IsChildNode(TreeNode node1, TreeNode node2)
        {
            // True when node2 is an ancestor of node1 at any depth, found by walking node1's
            // parents up to the root. DragOver uses it to refuse a drop into the dragged node's
            // own subtree.
            if (node1.Parent == node2)
                return true;
            if (node1.Parent != null)
                return IsChildNode(node1.Parent, node2);
            return false;
        }

        public delegate void EditModifiedEventHandler(object sender, EventArgs e);
        public event EditModifiedEventHandler EditModified;

        /// <summary>
        /// Raised after each recorded edit, undo and redo, and by Clear and SetCellInfos.
        /// </summary>
        private void OnEditModified()
        {
            if (EditModified != null)
                EditModified(this, new EventArgs());
        }

        public delegate void TemplateEditorDragEnterEventHandler(object sender, EventArgs e);
        public delegate void TemplateEditorDropOverEventHandler(object sender, EventArgs e);

        public event TemplateEditorDragEnterEventHandler TemplateEditorDragEnter;
        /// <summary>
        /// Raised when Excel data enters the tree; TemplateEditorDropOver follows it, raised on
        /// drop and on leave.
        /// </summary>
        protected virtual void OnTemplateEditorDragEnter()
        {
            if (this.TemplateEditorDragEnter != null)
                this.TemplateEditorDragEnter(this, new EventArgs());
        }

        public event TemplateEditorDropOverEventHandler TemplateEditorDropOver;
        protected virtual void OnTemplateEditorDropOver()
        {
            if (this.TemplateEditorDropOver != null)
                this.TemplateEditorDropOver(this, new EventArgs());
        }

        // 結合されているセルの部分をのぞく

        private bool CheckMergeCell(DropData dropData, int col, int row)
        {
            // True when the cell is the top-left corner of a merge or lies in no merge, false when
            // a merge covers it elsewhere. Merges are checked in list order, and the first match
            // decides. Example: a merge at column 2, row 3 with countX 2 and countY 1 covers (2,3)
            // and (3,3); (2,3) gives true and (3,3) false.
            foreach (MergeCell mgCell in dropData.mergeCell)
            {
                if (mgCell.posX == col && mgCell.posY == row)
                    return true;
                if ((col >= mgCell.posX && col < (mgCell.posX + mgCell.countX)) && (row >= mgCell.posY && row < (mgCell.posY + mgCell.countY)))
                    return false;
            }

            return true;
        }

        public delegate void FileNewEventHandler(object sender, EventArgs e);
        public event FileNewEventHandler FileNew;
        private void OnFileNew()
        {
            if (this.FileNew != null)
                this.FileNew(this, new EventArgs());
        }

        public delegate void FileOpenEventHandler(object sender, EventArgs e);
        public event FileOpenEventHandler FileOpen;
        private void OnFileOpen()
        {
            if (this.FileOpen != null)
                this.FileOpen(this, new EventArgs());
        }

        public delegate void FileSaveEventHandler(object sender, EventArgs e);
        public event FileSaveEventHandler FileSave;
        private void OnFileSave()
        {
            if (this.FileSave != null)
                this.FileSave(this, new EventArgs());
        }
    }
}
