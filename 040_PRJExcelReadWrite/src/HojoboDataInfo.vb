''' <summary>
''' Holds a TangenCd, KantenCd and RenNo key taken from tangen records, with KantenCd and RenNo set
''' to 0 when no hojo record is given. Write puts the key into row 1 of a column as one comma
''' string, so T1, 2 and 5 become "T1,2,5". Read splits row 1 of a column back into the three
''' fields, returns False on an empty cell and records the column in Col. A cell with fewer than
''' three parts or non-numeric codes makes Read throw.
''' </summary>
Public Class HojoboDataInfo
    Property SheetName As String
    Property Col As Integer = 0
    Property TangenCd As String = String.Empty
    Property KantenCd As Integer = 0
    Property RenNo As Integer = 0

    Public Sub New(ByVal TAN As ComTeacher.TC_TANGEN, ByVal HOJ As ComTeacher.TC_TANGEN_HOJO)
        Me.TangenCd = TAN.TangenCd
        Me.KantenCd = HOJ.KantenCd
        Me.RenNo = HOJ.RenNo
    End Sub
    Public Sub New(ByVal TAN As ComTeacher.TC_TANGEN)
        Me.TangenCd = TAN.TangenCd
        Me.KantenCd = 0
        Me.RenNo = 0
    End Sub
    Public Sub New()
    End Sub
    Public Sub Write(ByVal xls As ComControl.ComExcel, ByVal intCol As Integer)
        xls.SetValue(1, intCol, String.Join(",", {TangenCd, KantenCd.ToString, RenNo.ToString}))
    End Sub
    Public Function Read(ByVal xls As ComControl.ComExcelEx, ByVal intCol As Integer) As Boolean
        Dim str As String = CType(xls.CellEx(1, intCol), String)
        If String.IsNullOrEmpty(str) Then Return False
        Dim ary As String() = str.Split(",")
        TangenCd = ary(0)
        KantenCd = Integer.Parse(ary(1))
        RenNo = Integer.Parse(ary(2))
        Col = intCol

        Return True
    End Function

End Class
