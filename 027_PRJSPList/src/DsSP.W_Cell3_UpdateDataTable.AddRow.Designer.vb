Option Strict Off
Option Explicit On

Partial Public Class DsSP
    Inherits Global.System.Data.DataSet
    
    Partial Public Class W_Cell3_UpdateDataTable
        Inherits Global.System.Data.TypedTableBase(Of W_Cell3_UpdateRow)
        
        Private columnintSyuseki As Global.System.Data.DataColumn
        
        Private columnintTokuten As Global.System.Data.DataColumn
        
        Private columnbytSeito As Global.System.Data.DataColumn
        
        Private columnbytSeitoritsu As Global.System.Data.DataColumn
        
        Private columnbytGoto As Global.System.Data.DataColumn
        
        Private columnintOrderby As Global.System.Data.DataColumn
        
        Private columnstrCell1 As Global.System.Data.DataColumn
        
        Private columnstrCell2 As Global.System.Data.DataColumn
        
        Private columnstrCell3 As Global.System.Data.DataColumn
        
        Private columnstrCell4 As Global.System.Data.DataColumn
        
        Private columnstrCell5 As Global.System.Data.DataColumn
        
        Private columnstrCell6 As Global.System.Data.DataColumn
        
        Private columnstrCell7 As Global.System.Data.DataColumn
        
        Private columnstrCell8 As Global.System.Data.DataColumn
        
        Private columnstrCell9 As Global.System.Data.DataColumn
        
        Private columnstrCell10 As Global.System.Data.DataColumn
        
        Private columnstrCell11 As Global.System.Data.DataColumn
        
        Private columnstrCell12 As Global.System.Data.DataColumn
        
        Private columnstrCell13 As Global.System.Data.DataColumn
        
        Private columnstrCell14 As Global.System.Data.DataColumn
        
        Private columnstrCell15 As Global.System.Data.DataColumn
        
        Private columnstrCell16 As Global.System.Data.DataColumn
        
        Private columnstrCell17 As Global.System.Data.DataColumn
        
        Private columnstrCell18 As Global.System.Data.DataColumn
        
        Private columnstrCell19 As Global.System.Data.DataColumn
        
        Private columnstrCell20 As Global.System.Data.DataColumn
        
        Private columnstrCell21 As Global.System.Data.DataColumn
        
        Private columnstrCell22 As Global.System.Data.DataColumn
        
        Private columnstrCell23 As Global.System.Data.DataColumn
        
        Private columnstrCell24 As Global.System.Data.DataColumn
        
        Private columnstrCell25 As Global.System.Data.DataColumn
        
        Private columnstrCell26 As Global.System.Data.DataColumn
        
        Private columnstrCell27 As Global.System.Data.DataColumn
        
        Private columnstrCell28 As Global.System.Data.DataColumn
        
        Private columnstrCell29 As Global.System.Data.DataColumn
        
        Private columnstrCell30 As Global.System.Data.DataColumn
        
        Private columnstrCell31 As Global.System.Data.DataColumn
        
        Private columnstrCell32 As Global.System.Data.DataColumn
        
        Private columnstrCell33 As Global.System.Data.DataColumn
        
        Private columnstrCell34 As Global.System.Data.DataColumn
        
        Private columnstrCell35 As Global.System.Data.DataColumn
        
        Private columnstrCell36 As Global.System.Data.DataColumn
        
        Private columnstrCell37 As Global.System.Data.DataColumn
        
        Private columnstrCell38 As Global.System.Data.DataColumn
        
        Private columnstrCell39 As Global.System.Data.DataColumn
        
        Private columnstrCell40 As Global.System.Data.DataColumn
        
        Private columnstrCell41 As Global.System.Data.DataColumn
        
        Private columnstrCell42 As Global.System.Data.DataColumn
        
        Private columnstrCell43 As Global.System.Data.DataColumn
        
        Private columnstrCell44 As Global.System.Data.DataColumn
        
        Private columnstrCell45 As Global.System.Data.DataColumn
        
        Private columnstrCell46 As Global.System.Data.DataColumn
        
        Private columnstrCell47 As Global.System.Data.DataColumn
        
        Private columnstrCell48 As Global.System.Data.DataColumn
        
        Private columnstrCell49 As Global.System.Data.DataColumn
        
        Private columnstrCell50 As Global.System.Data.DataColumn
        
        Private columnstrCell51 As Global.System.Data.DataColumn
        
        Private columnstrCell52 As Global.System.Data.DataColumn
        
        Private columnstrCell53 As Global.System.Data.DataColumn
        
        Private columnstrCell54 As Global.System.Data.DataColumn
        
        Private columnstrCell55 As Global.System.Data.DataColumn
        
        Private columnstrCell56 As Global.System.Data.DataColumn
        
        Private columnstrCell57 As Global.System.Data.DataColumn
        
        Private columnstrCell58 As Global.System.Data.DataColumn
        
        Private columnstrCell59 As Global.System.Data.DataColumn
        
        Private columnstrCell60 As Global.System.Data.DataColumn
        
        Private columnbytKetsu As Global.System.Data.DataColumn
        
        Private columnstrTokuten1 As Global.System.Data.DataColumn
        
        Private columnstrTokuten2 As Global.System.Data.DataColumn
        
        Private columnstrTokuten3 As Global.System.Data.DataColumn
        
        Private columnstrTokuten4 As Global.System.Data.DataColumn
        
        Private columnstrTokuten5 As Global.System.Data.DataColumn
        
        Private columnstrTokuten6 As Global.System.Data.DataColumn
        
        Private columnstrTokuten7 As Global.System.Data.DataColumn
        
        Private columnstrTokuten8 As Global.System.Data.DataColumn
        
        Private columnstrTokuten9 As Global.System.Data.DataColumn
        
        Private columnstrTokuten10 As Global.System.Data.DataColumn
        
        Private columnstrTokuten11 As Global.System.Data.DataColumn
        
        Private columnstrTokuten12 As Global.System.Data.DataColumn
        
        Private columnstrTokuten13 As Global.System.Data.DataColumn
        
        Private columnstrTokuten14 As Global.System.Data.DataColumn
        
        Private columnstrTokuten15 As Global.System.Data.DataColumn
        
        Private columnstrTokuten16 As Global.System.Data.DataColumn
        
        Private columnstrTokuten17 As Global.System.Data.DataColumn
        
        Private columnstrTokuten18 As Global.System.Data.DataColumn
        
        Private columnstrTokuten19 As Global.System.Data.DataColumn
        
        Private columnstrTokuten20 As Global.System.Data.DataColumn
        
        Private columnstrTokuten21 As Global.System.Data.DataColumn
        
        Private columnstrTokuten22 As Global.System.Data.DataColumn
        
        Private columnstrTokuten23 As Global.System.Data.DataColumn
        
        Private columnstrTokuten24 As Global.System.Data.DataColumn
        
        Private columnstrTokuten25 As Global.System.Data.DataColumn
        
        Private columnstrTokuten26 As Global.System.Data.DataColumn
        
        Private columnstrTokuten27 As Global.System.Data.DataColumn
        
        Private columnstrTokuten28 As Global.System.Data.DataColumn
        
        Private columnstrTokuten29 As Global.System.Data.DataColumn
        
        Private columnstrTokuten30 As Global.System.Data.DataColumn
        
        Private columnstrTokuten31 As Global.System.Data.DataColumn
        
        Private columnstrTokuten32 As Global.System.Data.DataColumn
        
        Private columnstrTokuten33 As Global.System.Data.DataColumn
        
        Private columnstrTokuten34 As Global.System.Data.DataColumn
        
        Private columnstrTokuten35 As Global.System.Data.DataColumn
        
        Private columnstrTokuten36 As Global.System.Data.DataColumn
        
        Private columnstrTokuten37 As Global.System.Data.DataColumn
        
        Private columnstrTokuten38 As Global.System.Data.DataColumn
        
        Private columnstrTokuten39 As Global.System.Data.DataColumn
        
        Private columnstrTokuten40 As Global.System.Data.DataColumn
        
        Private columnstrTokuten41 As Global.System.Data.DataColumn
        
        Private columnstrTokuten42 As Global.System.Data.DataColumn
        
        Private columnstrTokuten43 As Global.System.Data.DataColumn
        
        Private columnstrTokuten44 As Global.System.Data.DataColumn
        
        Private columnstrTokuten45 As Global.System.Data.DataColumn
        
        Private columnstrTokuten46 As Global.System.Data.DataColumn
        
        Private columnstrTokuten47 As Global.System.Data.DataColumn
        
        Private columnstrTokuten48 As Global.System.Data.DataColumn
        
        Private columnstrTokuten49 As Global.System.Data.DataColumn
        
        Private columnstrTokuten50 As Global.System.Data.DataColumn
        
        Private columnstrTokuten51 As Global.System.Data.DataColumn
        
        Private columnstrTokuten52 As Global.System.Data.DataColumn
        
        Private columnstrTokuten53 As Global.System.Data.DataColumn
        
        Private columnstrTokuten54 As Global.System.Data.DataColumn
        
        Private columnstrTokuten55 As Global.System.Data.DataColumn
        
        Private columnstrTokuten56 As Global.System.Data.DataColumn
        
        Private columnstrTokuten57 As Global.System.Data.DataColumn
        
        Private columnstrTokuten58 As Global.System.Data.DataColumn
        
        Private columnstrTokuten59 As Global.System.Data.DataColumn
        
        Private columnstrTokuten60 As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddW_Cell3_UpdateRow( _
                    intSyuseki As Short,  _
                    intTokuten As Short,  _
                    bytSeito As Byte,  _
                    bytSeitoritsu As Byte,  _
                    bytGoto As Byte,  _
                    intOrderby As Integer,  _
                    strCell1 As String,  _
                    strCell2 As String,  _
                    strCell3 As String,  _
                    strCell4 As String,  _
                    strCell5 As String,  _
                    strCell6 As String,  _
                    strCell7 As String,  _
                    strCell8 As String,  _
                    strCell9 As String,  _
                    strCell10 As String,  _
                    strCell11 As String,  _
                    strCell12 As String,  _
                    strCell13 As String,  _
                    strCell14 As String,  _
                    strCell15 As String,  _
                    strCell16 As String,  _
                    strCell17 As String,  _
                    strCell18 As String,  _
                    strCell19 As String,  _
                    strCell20 As String,  _
                    strCell21 As String,  _
                    strCell22 As String,  _
                    strCell23 As String,  _
                    strCell24 As String,  _
                    strCell25 As String,  _
                    strCell26 As String,  _
                    strCell27 As String,  _
                    strCell28 As String,  _
                    strCell29 As String,  _
                    strCell30 As String,  _
                    strCell31 As String,  _
                    strCell32 As String,  _
                    strCell33 As String,  _
                    strCell34 As String,  _
                    strCell35 As String,  _
                    strCell36 As String,  _
                    strCell37 As String,  _
                    strCell38 As String,  _
                    strCell39 As String,  _
                    strCell40 As String,  _
                    strCell41 As String,  _
                    strCell42 As String,  _
                    strCell43 As String,  _
                    strCell44 As String,  _
                    strCell45 As String,  _
                    strCell46 As String,  _
                    strCell47 As String,  _
                    strCell48 As String,  _
                    strCell49 As String,  _
                    strCell50 As String,  _
                    strCell51 As String,  _
                    strCell52 As String,  _
                    strCell53 As String,  _
                    strCell54 As String,  _
                    strCell55 As String,  _
                    strCell56 As String,  _
                    strCell57 As String,  _
                    strCell58 As String,  _
                    strCell59 As String,  _
                    strCell60 As String,  _
                    bytKetsu As Byte,  _
                    strTokuten1 As String,  _
                    strTokuten2 As String,  _
                    strTokuten3 As String,  _
                    strTokuten4 As String,  _
                    strTokuten5 As String,  _
                    strTokuten6 As String,  _
                    strTokuten7 As String,  _
                    strTokuten8 As String,  _
                    strTokuten9 As String,  _
                    strTokuten10 As String,  _
                    strTokuten11 As String,  _
                    strTokuten12 As String,  _
                    strTokuten13 As String,  _
                    strTokuten14 As String,  _
                    strTokuten15 As String,  _
                    strTokuten16 As String,  _
                    strTokuten17 As String,  _
                    strTokuten18 As String,  _
                    strTokuten19 As String,  _
                    strTokuten20 As String,  _
                    strTokuten21 As String,  _
                    strTokuten22 As String,  _
                    strTokuten23 As String,  _
                    strTokuten24 As String,  _
                    strTokuten25 As String,  _
                    strTokuten26 As String,  _
                    strTokuten27 As String,  _
                    strTokuten28 As String,  _
                    strTokuten29 As String,  _
                    strTokuten30 As String,  _
                    strTokuten31 As String,  _
                    strTokuten32 As String,  _
                    strTokuten33 As String,  _
                    strTokuten34 As String,  _
                    strTokuten35 As String,  _
                    strTokuten36 As String,  _
                    strTokuten37 As String,  _
                    strTokuten38 As String,  _
                    strTokuten39 As String,  _
                    strTokuten40 As String,  _
                    strTokuten41 As String,  _
                    strTokuten42 As String,  _
                    strTokuten43 As String,  _
                    strTokuten44 As String,  _
                    strTokuten45 As String,  _
                    strTokuten46 As String,  _
                    strTokuten47 As String,  _
                    strTokuten48 As String,  _
                    strTokuten49 As String,  _
                    strTokuten50 As String,  _
                    strTokuten51 As String,  _
                    strTokuten52 As String,  _
                    strTokuten53 As String,  _
                    strTokuten54 As String,  _
                    strTokuten55 As String,  _
                    strTokuten56 As String,  _
                    strTokuten57 As String,  _
                    strTokuten58 As String,  _
                    strTokuten59 As String,  _
                    strTokuten60 As String) As W_Cell3_UpdateRow
            Dim rowW_Cell3_UpdateRow As W_Cell3_UpdateRow = CType(Me.NewRow,W_Cell3_UpdateRow)
            Dim columnValuesArray() As Object = New Object() {intSyuseki, intTokuten, bytSeito, bytSeitoritsu, bytGoto, intOrderby, strCell1, strCell2, strCell3, strCell4, strCell5, strCell6, strCell7, strCell8, strCell9, strCell10, strCell11, strCell12, strCell13, strCell14, strCell15, strCell16, strCell17, strCell18, strCell19, strCell20, strCell21, strCell22, strCell23, strCell24, strCell25, strCell26, strCell27, strCell28, strCell29, strCell30, strCell31, strCell32, strCell33, strCell34, strCell35, strCell36, strCell37, strCell38, strCell39, strCell40, strCell41, strCell42, strCell43, strCell44, strCell45, strCell46, strCell47, strCell48, strCell49, strCell50, strCell51, strCell52, strCell53, strCell54, strCell55, strCell56, strCell57, strCell58, strCell59, strCell60, bytKetsu, strTokuten1, strTokuten2, strTokuten3, strTokuten4, strTokuten5, strTokuten6, strTokuten7, strTokuten8, strTokuten9, strTokuten10, strTokuten11, strTokuten12, strTokuten13, strTokuten14, strTokuten15, strTokuten16, strTokuten17, strTokuten18, strTokuten19, strTokuten20, strTokuten21, strTokuten22, strTokuten23, strTokuten24, strTokuten25, strTokuten26, strTokuten27, strTokuten28, strTokuten29, strTokuten30, strTokuten31, strTokuten32, strTokuten33, strTokuten34, strTokuten35, strTokuten36, strTokuten37, strTokuten38, strTokuten39, strTokuten40, strTokuten41, strTokuten42, strTokuten43, strTokuten44, strTokuten45, strTokuten46, strTokuten47, strTokuten48, strTokuten49, strTokuten50, strTokuten51, strTokuten52, strTokuten53, strTokuten54, strTokuten55, strTokuten56, strTokuten57, strTokuten58, strTokuten59, strTokuten60}
            rowW_Cell3_UpdateRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowW_Cell3_UpdateRow)
            Return rowW_Cell3_UpdateRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As W_Cell3_UpdateDataTable = CType(MyBase.Clone,W_Cell3_UpdateDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New W_Cell3_UpdateDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnintSyuseki = MyBase.Columns("intSyuseki")
            Me.columnintTokuten = MyBase.Columns("intTokuten")
            Me.columnbytSeito = MyBase.Columns("bytSeito")
            Me.columnbytSeitoritsu = MyBase.Columns("bytSeitoritsu")
            Me.columnbytGoto = MyBase.Columns("bytGoto")
            Me.columnintOrderby = MyBase.Columns("intOrderby")
            Me.columnstrCell1 = MyBase.Columns("strCell1")
            Me.columnstrCell2 = MyBase.Columns("strCell2")
            Me.columnstrCell3 = MyBase.Columns("strCell3")
            Me.columnstrCell4 = MyBase.Columns("strCell4")
            Me.columnstrCell5 = MyBase.Columns("strCell5")
            Me.columnstrCell6 = MyBase.Columns("strCell6")
            Me.columnstrCell7 = MyBase.Columns("strCell7")
            Me.columnstrCell8 = MyBase.Columns("strCell8")
            Me.columnstrCell9 = MyBase.Columns("strCell9")
            Me.columnstrCell10 = MyBase.Columns("strCell10")
            Me.columnstrCell11 = MyBase.Columns("strCell11")
            Me.columnstrCell12 = MyBase.Columns("strCell12")
            Me.columnstrCell13 = MyBase.Columns("strCell13")
            Me.columnstrCell14 = MyBase.Columns("strCell14")
            Me.columnstrCell15 = MyBase.Columns("strCell15")
            Me.columnstrCell16 = MyBase.Columns("strCell16")
            Me.columnstrCell17 = MyBase.Columns("strCell17")
            Me.columnstrCell18 = MyBase.Columns("strCell18")
            Me.columnstrCell19 = MyBase.Columns("strCell19")
            Me.columnstrCell20 = MyBase.Columns("strCell20")
            Me.columnstrCell21 = MyBase.Columns("strCell21")
            Me.columnstrCell22 = MyBase.Columns("strCell22")
            Me.columnstrCell23 = MyBase.Columns("strCell23")
            Me.columnstrCell24 = MyBase.Columns("strCell24")
            Me.columnstrCell25 = MyBase.Columns("strCell25")
            Me.columnstrCell26 = MyBase.Columns("strCell26")
            Me.columnstrCell27 = MyBase.Columns("strCell27")
            Me.columnstrCell28 = MyBase.Columns("strCell28")
            Me.columnstrCell29 = MyBase.Columns("strCell29")
            Me.columnstrCell30 = MyBase.Columns("strCell30")
            Me.columnstrCell31 = MyBase.Columns("strCell31")
            Me.columnstrCell32 = MyBase.Columns("strCell32")
            Me.columnstrCell33 = MyBase.Columns("strCell33")
            Me.columnstrCell34 = MyBase.Columns("strCell34")
            Me.columnstrCell35 = MyBase.Columns("strCell35")
            Me.columnstrCell36 = MyBase.Columns("strCell36")
            Me.columnstrCell37 = MyBase.Columns("strCell37")
            Me.columnstrCell38 = MyBase.Columns("strCell38")
            Me.columnstrCell39 = MyBase.Columns("strCell39")
            Me.columnstrCell40 = MyBase.Columns("strCell40")
            Me.columnstrCell41 = MyBase.Columns("strCell41")
            Me.columnstrCell42 = MyBase.Columns("strCell42")
            Me.columnstrCell43 = MyBase.Columns("strCell43")
            Me.columnstrCell44 = MyBase.Columns("strCell44")
            Me.columnstrCell45 = MyBase.Columns("strCell45")
            Me.columnstrCell46 = MyBase.Columns("strCell46")
            Me.columnstrCell47 = MyBase.Columns("strCell47")
            Me.columnstrCell48 = MyBase.Columns("strCell48")
            Me.columnstrCell49 = MyBase.Columns("strCell49")
            Me.columnstrCell50 = MyBase.Columns("strCell50")
            Me.columnstrCell51 = MyBase.Columns("strCell51")
            Me.columnstrCell52 = MyBase.Columns("strCell52")
            Me.columnstrCell53 = MyBase.Columns("strCell53")
            Me.columnstrCell54 = MyBase.Columns("strCell54")
            Me.columnstrCell55 = MyBase.Columns("strCell55")
            Me.columnstrCell56 = MyBase.Columns("strCell56")
            Me.columnstrCell57 = MyBase.Columns("strCell57")
            Me.columnstrCell58 = MyBase.Columns("strCell58")
            Me.columnstrCell59 = MyBase.Columns("strCell59")
            Me.columnstrCell60 = MyBase.Columns("strCell60")
            Me.columnbytKetsu = MyBase.Columns("bytKetsu")
            Me.columnstrTokuten1 = MyBase.Columns("strTokuten1")
            Me.columnstrTokuten2 = MyBase.Columns("strTokuten2")
            Me.columnstrTokuten3 = MyBase.Columns("strTokuten3")
            Me.columnstrTokuten4 = MyBase.Columns("strTokuten4")
            Me.columnstrTokuten5 = MyBase.Columns("strTokuten5")
            Me.columnstrTokuten6 = MyBase.Columns("strTokuten6")
            Me.columnstrTokuten7 = MyBase.Columns("strTokuten7")
            Me.columnstrTokuten8 = MyBase.Columns("strTokuten8")
            Me.columnstrTokuten9 = MyBase.Columns("strTokuten9")
            Me.columnstrTokuten10 = MyBase.Columns("strTokuten10")
            Me.columnstrTokuten11 = MyBase.Columns("strTokuten11")
            Me.columnstrTokuten12 = MyBase.Columns("strTokuten12")
            Me.columnstrTokuten13 = MyBase.Columns("strTokuten13")
            Me.columnstrTokuten14 = MyBase.Columns("strTokuten14")
            Me.columnstrTokuten15 = MyBase.Columns("strTokuten15")
            Me.columnstrTokuten16 = MyBase.Columns("strTokuten16")
            Me.columnstrTokuten17 = MyBase.Columns("strTokuten17")
            Me.columnstrTokuten18 = MyBase.Columns("strTokuten18")
            Me.columnstrTokuten19 = MyBase.Columns("strTokuten19")
            Me.columnstrTokuten20 = MyBase.Columns("strTokuten20")
            Me.columnstrTokuten21 = MyBase.Columns("strTokuten21")
            Me.columnstrTokuten22 = MyBase.Columns("strTokuten22")
            Me.columnstrTokuten23 = MyBase.Columns("strTokuten23")
            Me.columnstrTokuten24 = MyBase.Columns("strTokuten24")
            Me.columnstrTokuten25 = MyBase.Columns("strTokuten25")
            Me.columnstrTokuten26 = MyBase.Columns("strTokuten26")
            Me.columnstrTokuten27 = MyBase.Columns("strTokuten27")
            Me.columnstrTokuten28 = MyBase.Columns("strTokuten28")
            Me.columnstrTokuten29 = MyBase.Columns("strTokuten29")
            Me.columnstrTokuten30 = MyBase.Columns("strTokuten30")
            Me.columnstrTokuten31 = MyBase.Columns("strTokuten31")
            Me.columnstrTokuten32 = MyBase.Columns("strTokuten32")
            Me.columnstrTokuten33 = MyBase.Columns("strTokuten33")
            Me.columnstrTokuten34 = MyBase.Columns("strTokuten34")
            Me.columnstrTokuten35 = MyBase.Columns("strTokuten35")
            Me.columnstrTokuten36 = MyBase.Columns("strTokuten36")
            Me.columnstrTokuten37 = MyBase.Columns("strTokuten37")
            Me.columnstrTokuten38 = MyBase.Columns("strTokuten38")
            Me.columnstrTokuten39 = MyBase.Columns("strTokuten39")
            Me.columnstrTokuten40 = MyBase.Columns("strTokuten40")
            Me.columnstrTokuten41 = MyBase.Columns("strTokuten41")
            Me.columnstrTokuten42 = MyBase.Columns("strTokuten42")
            Me.columnstrTokuten43 = MyBase.Columns("strTokuten43")
            Me.columnstrTokuten44 = MyBase.Columns("strTokuten44")
            Me.columnstrTokuten45 = MyBase.Columns("strTokuten45")
            Me.columnstrTokuten46 = MyBase.Columns("strTokuten46")
            Me.columnstrTokuten47 = MyBase.Columns("strTokuten47")
            Me.columnstrTokuten48 = MyBase.Columns("strTokuten48")
            Me.columnstrTokuten49 = MyBase.Columns("strTokuten49")
            Me.columnstrTokuten50 = MyBase.Columns("strTokuten50")
            Me.columnstrTokuten51 = MyBase.Columns("strTokuten51")
            Me.columnstrTokuten52 = MyBase.Columns("strTokuten52")
            Me.columnstrTokuten53 = MyBase.Columns("strTokuten53")
            Me.columnstrTokuten54 = MyBase.Columns("strTokuten54")
            Me.columnstrTokuten55 = MyBase.Columns("strTokuten55")
            Me.columnstrTokuten56 = MyBase.Columns("strTokuten56")
            Me.columnstrTokuten57 = MyBase.Columns("strTokuten57")
            Me.columnstrTokuten58 = MyBase.Columns("strTokuten58")
            Me.columnstrTokuten59 = MyBase.Columns("strTokuten59")
            Me.columnstrTokuten60 = MyBase.Columns("strTokuten60")
        End Sub
        
    End Class
    
End Class
