Partial Public Class DsSP
    Inherits Global.System.Data.DataSet
    
    Partial Public Class W_SyukeiSyoDataTable
        Inherits Global.System.Data.TypedTableBase(Of W_SyukeiSyoRow)
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event W_SyukeiSyoRowChanging As W_SyukeiSyoRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event W_SyukeiSyoRowChanged As W_SyukeiSyoRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event W_SyukeiSyoRowDeleting As W_SyukeiSyoRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event W_SyukeiSyoRowDeleted As W_SyukeiSyoRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddW_SyukeiSyoRow(ByVal row As W_SyukeiSyoRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddW_SyukeiSyoRow( _
                    ByVal intNendo As Short,  _
                    ByVal bytNen As Byte,  _
                    ByVal strKumi As String,  _
                    ByVal intSyuseki As Short,  _
                    ByVal bytSubjectcd As Byte,  _
                    ByVal strTangenCd As String,  _
                    ByVal strTokuten1 As String,  _
                    ByVal strTokuten2 As String,  _
                    ByVal strTokuten3 As String,  _
                    ByVal strTokuten4 As String,  _
                    ByVal strTokuten5 As String,  _
                    ByVal strTokuten6 As String,  _
                    ByVal strTokuten7 As String,  _
                    ByVal strTokuten8 As String,  _
                    ByVal strTokuten9 As String,  _
                    ByVal strTokuten10 As String,  _
                    ByVal strTokuten11 As String,  _
                    ByVal strTokuten12 As String,  _
                    ByVal strTokuten13 As String,  _
                    ByVal strTokuten14 As String,  _
                    ByVal strTokuten15 As String,  _
                    ByVal strTokuten16 As String,  _
                    ByVal strTokuten17 As String,  _
                    ByVal strTokuten18 As String,  _
                    ByVal strTokuten19 As String,  _
                    ByVal strTokuten20 As String,  _
                    ByVal strTokuten21 As String,  _
                    ByVal strTokuten22 As String,  _
                    ByVal strTokuten23 As String,  _
                    ByVal strTokuten24 As String,  _
                    ByVal strTokuten25 As String,  _
                    ByVal strTokuten26 As String,  _
                    ByVal strTokuten27 As String,  _
                    ByVal strTokuten28 As String,  _
                    ByVal strTokuten29 As String,  _
                    ByVal strTokuten30 As String,  _
                    ByVal strTokuten31 As String,  _
                    ByVal strTokuten32 As String,  _
                    ByVal strTokuten33 As String,  _
                    ByVal strTokuten34 As String,  _
                    ByVal strTokuten35 As String,  _
                    ByVal strTokuten36 As String,  _
                    ByVal strTokuten37 As String,  _
                    ByVal strTokuten38 As String,  _
                    ByVal strTokuten39 As String,  _
                    ByVal strTokuten40 As String,  _
                    ByVal strTokuten41 As String,  _
                    ByVal strTokuten42 As String,  _
                    ByVal strTokuten43 As String,  _
                    ByVal strTokuten44 As String,  _
                    ByVal strTokuten45 As String,  _
                    ByVal strTokuten46 As String,  _
                    ByVal strTokuten47 As String,  _
                    ByVal strTokuten48 As String,  _
                    ByVal strTokuten49 As String,  _
                    ByVal strTokuten50 As String,  _
                    ByVal strTokuten51 As String,  _
                    ByVal strTokuten52 As String,  _
                    ByVal strTokuten53 As String,  _
                    ByVal strTokuten54 As String,  _
                    ByVal strTokuten55 As String,  _
                    ByVal strTokuten56 As String,  _
                    ByVal strTokuten57 As String,  _
                    ByVal strTokuten58 As String,  _
                    ByVal strTokuten59 As String,  _
                    ByVal strTokuten60 As String,  _
                    ByVal bytKetsu As Byte,  _
                    ByVal bytRetsu As Byte,  _
                    ByVal bytClass As Byte) As W_SyukeiSyoRow
            Dim rowW_SyukeiSyoRow As W_SyukeiSyoRow = CType(Me.NewRow,W_SyukeiSyoRow)
            Dim columnValuesArray() As Object = New Object() {intNendo, bytNen, strKumi, intSyuseki, bytSubjectcd, strTangenCd, strTokuten1, strTokuten2, strTokuten3, strTokuten4, strTokuten5, strTokuten6, strTokuten7, strTokuten8, strTokuten9, strTokuten10, strTokuten11, strTokuten12, strTokuten13, strTokuten14, strTokuten15, strTokuten16, strTokuten17, strTokuten18, strTokuten19, strTokuten20, strTokuten21, strTokuten22, strTokuten23, strTokuten24, strTokuten25, strTokuten26, strTokuten27, strTokuten28, strTokuten29, strTokuten30, strTokuten31, strTokuten32, strTokuten33, strTokuten34, strTokuten35, strTokuten36, strTokuten37, strTokuten38, strTokuten39, strTokuten40, strTokuten41, strTokuten42, strTokuten43, strTokuten44, strTokuten45, strTokuten46, strTokuten47, strTokuten48, strTokuten49, strTokuten50, strTokuten51, strTokuten52, strTokuten53, strTokuten54, strTokuten55, strTokuten56, strTokuten57, strTokuten58, strTokuten59, strTokuten60, bytKetsu, bytRetsu, bytClass}
            rowW_SyukeiSyoRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowW_SyukeiSyoRow)
            Return rowW_SyukeiSyoRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As W_SyukeiSyoDataTable = CType(MyBase.Clone,W_SyukeiSyoDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New W_SyukeiSyoDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnintNendo = MyBase.Columns("intNendo")
            Me.columnbytNen = MyBase.Columns("bytNen")
            Me.columnstrKumi = MyBase.Columns("strKumi")
            Me.columnintSyuseki = MyBase.Columns("intSyuseki")
            Me.columnbytSubjectcd = MyBase.Columns("bytSubjectcd")
            Me.columnstrTangenCd = MyBase.Columns("strTangenCd")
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
            Me.columnbytKetsu = MyBase.Columns("bytKetsu")
            Me.columnbytRetsu = MyBase.Columns("bytRetsu")
            Me.columnbytClass = MyBase.Columns("bytClass")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnintNendo = New Global.System.Data.DataColumn("intNendo", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintNendo)
            Me.columnbytNen = New Global.System.Data.DataColumn("bytNen", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbytNen)
            Me.columnstrKumi = New Global.System.Data.DataColumn("strKumi", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrKumi)
            Me.columnintSyuseki = New Global.System.Data.DataColumn("intSyuseki", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintSyuseki)
            Me.columnbytSubjectcd = New Global.System.Data.DataColumn("bytSubjectcd", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbytSubjectcd)
            Me.columnstrTangenCd = New Global.System.Data.DataColumn("strTangenCd", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTangenCd)
            Me.columnstrTokuten1 = New Global.System.Data.DataColumn("strTokuten1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten1)
            Me.columnstrTokuten2 = New Global.System.Data.DataColumn("strTokuten2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten2)
            Me.columnstrTokuten3 = New Global.System.Data.DataColumn("strTokuten3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten3)
            Me.columnstrTokuten4 = New Global.System.Data.DataColumn("strTokuten4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten4)
            Me.columnstrTokuten5 = New Global.System.Data.DataColumn("strTokuten5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten5)
            Me.columnstrTokuten6 = New Global.System.Data.DataColumn("strTokuten6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten6)
            Me.columnstrTokuten7 = New Global.System.Data.DataColumn("strTokuten7", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten7)
            Me.columnstrTokuten8 = New Global.System.Data.DataColumn("strTokuten8", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten8)
            Me.columnstrTokuten9 = New Global.System.Data.DataColumn("strTokuten9", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten9)
            Me.columnstrTokuten10 = New Global.System.Data.DataColumn("strTokuten10", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten10)
            Me.columnstrTokuten11 = New Global.System.Data.DataColumn("strTokuten11", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten11)
            Me.columnstrTokuten12 = New Global.System.Data.DataColumn("strTokuten12", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten12)
            Me.columnstrTokuten13 = New Global.System.Data.DataColumn("strTokuten13", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten13)
            Me.columnstrTokuten14 = New Global.System.Data.DataColumn("strTokuten14", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten14)
            Me.columnstrTokuten15 = New Global.System.Data.DataColumn("strTokuten15", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten15)
            Me.columnstrTokuten16 = New Global.System.Data.DataColumn("strTokuten16", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten16)
            Me.columnstrTokuten17 = New Global.System.Data.DataColumn("strTokuten17", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten17)
            Me.columnstrTokuten18 = New Global.System.Data.DataColumn("strTokuten18", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten18)
            Me.columnstrTokuten19 = New Global.System.Data.DataColumn("strTokuten19", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten19)
            Me.columnstrTokuten20 = New Global.System.Data.DataColumn("strTokuten20", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten20)
            Me.columnstrTokuten21 = New Global.System.Data.DataColumn("strTokuten21", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten21)
            Me.columnstrTokuten22 = New Global.System.Data.DataColumn("strTokuten22", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten22)
            Me.columnstrTokuten23 = New Global.System.Data.DataColumn("strTokuten23", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten23)
            Me.columnstrTokuten24 = New Global.System.Data.DataColumn("strTokuten24", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten24)
            Me.columnstrTokuten25 = New Global.System.Data.DataColumn("strTokuten25", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten25)
            Me.columnstrTokuten26 = New Global.System.Data.DataColumn("strTokuten26", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten26)
            Me.columnstrTokuten27 = New Global.System.Data.DataColumn("strTokuten27", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten27)
            Me.columnstrTokuten28 = New Global.System.Data.DataColumn("strTokuten28", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten28)
            Me.columnstrTokuten29 = New Global.System.Data.DataColumn("strTokuten29", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten29)
            Me.columnstrTokuten30 = New Global.System.Data.DataColumn("strTokuten30", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten30)
            Me.columnstrTokuten31 = New Global.System.Data.DataColumn("strTokuten31", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten31)
            Me.columnstrTokuten32 = New Global.System.Data.DataColumn("strTokuten32", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten32)
            Me.columnstrTokuten33 = New Global.System.Data.DataColumn("strTokuten33", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten33)
            Me.columnstrTokuten34 = New Global.System.Data.DataColumn("strTokuten34", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten34)
            Me.columnstrTokuten35 = New Global.System.Data.DataColumn("strTokuten35", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten35)
            Me.columnstrTokuten36 = New Global.System.Data.DataColumn("strTokuten36", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten36)
            Me.columnstrTokuten37 = New Global.System.Data.DataColumn("strTokuten37", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten37)
            Me.columnstrTokuten38 = New Global.System.Data.DataColumn("strTokuten38", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten38)
            Me.columnstrTokuten39 = New Global.System.Data.DataColumn("strTokuten39", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten39)
            Me.columnstrTokuten40 = New Global.System.Data.DataColumn("strTokuten40", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten40)
            Me.columnstrTokuten41 = New Global.System.Data.DataColumn("strTokuten41", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten41)
            Me.columnstrTokuten42 = New Global.System.Data.DataColumn("strTokuten42", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten42)
            Me.columnstrTokuten43 = New Global.System.Data.DataColumn("strTokuten43", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten43)
            Me.columnstrTokuten44 = New Global.System.Data.DataColumn("strTokuten44", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten44)
            Me.columnstrTokuten45 = New Global.System.Data.DataColumn("strTokuten45", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten45)
            Me.columnstrTokuten46 = New Global.System.Data.DataColumn("strTokuten46", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten46)
            Me.columnstrTokuten47 = New Global.System.Data.DataColumn("strTokuten47", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten47)
            Me.columnstrTokuten48 = New Global.System.Data.DataColumn("strTokuten48", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten48)
            Me.columnstrTokuten49 = New Global.System.Data.DataColumn("strTokuten49", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten49)
            Me.columnstrTokuten50 = New Global.System.Data.DataColumn("strTokuten50", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten50)
            Me.columnstrTokuten51 = New Global.System.Data.DataColumn("strTokuten51", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten51)
            Me.columnstrTokuten52 = New Global.System.Data.DataColumn("strTokuten52", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten52)
            Me.columnstrTokuten53 = New Global.System.Data.DataColumn("strTokuten53", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten53)
            Me.columnstrTokuten54 = New Global.System.Data.DataColumn("strTokuten54", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten54)
            Me.columnstrTokuten55 = New Global.System.Data.DataColumn("strTokuten55", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten55)
            Me.columnstrTokuten56 = New Global.System.Data.DataColumn("strTokuten56", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten56)
            Me.columnstrTokuten57 = New Global.System.Data.DataColumn("strTokuten57", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten57)
            Me.columnstrTokuten58 = New Global.System.Data.DataColumn("strTokuten58", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten58)
            Me.columnstrTokuten59 = New Global.System.Data.DataColumn("strTokuten59", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten59)
            Me.columnstrTokuten60 = New Global.System.Data.DataColumn("strTokuten60", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTokuten60)
            Me.columnbytKetsu = New Global.System.Data.DataColumn("bytKetsu", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbytKetsu)
            Me.columnbytRetsu = New Global.System.Data.DataColumn("bytRetsu", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbytRetsu)
            Me.columnbytClass = New Global.System.Data.DataColumn("bytClass", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbytClass)
            Me.columnstrKumi.MaxLength = 10
            Me.columnstrTangenCd.MaxLength = 10
            Me.columnstrTokuten1.MaxLength = 3
            Me.columnstrTokuten2.MaxLength = 3
            Me.columnstrTokuten3.MaxLength = 3
            Me.columnstrTokuten4.MaxLength = 3
            Me.columnstrTokuten5.MaxLength = 3
            Me.columnstrTokuten6.MaxLength = 3
            Me.columnstrTokuten7.MaxLength = 3
            Me.columnstrTokuten8.MaxLength = 3
            Me.columnstrTokuten9.MaxLength = 3
            Me.columnstrTokuten10.MaxLength = 3
            Me.columnstrTokuten11.MaxLength = 3
            Me.columnstrTokuten12.MaxLength = 3
            Me.columnstrTokuten13.MaxLength = 3
            Me.columnstrTokuten14.MaxLength = 3
            Me.columnstrTokuten15.MaxLength = 3
            Me.columnstrTokuten16.MaxLength = 3
            Me.columnstrTokuten17.MaxLength = 3
            Me.columnstrTokuten18.MaxLength = 3
            Me.columnstrTokuten19.MaxLength = 3
            Me.columnstrTokuten20.MaxLength = 3
            Me.columnstrTokuten21.MaxLength = 3
            Me.columnstrTokuten22.MaxLength = 3
            Me.columnstrTokuten23.MaxLength = 3
            Me.columnstrTokuten24.MaxLength = 3
            Me.columnstrTokuten25.MaxLength = 3
            Me.columnstrTokuten26.MaxLength = 3
            Me.columnstrTokuten27.MaxLength = 3
            Me.columnstrTokuten28.MaxLength = 3
            Me.columnstrTokuten29.MaxLength = 3
            Me.columnstrTokuten30.MaxLength = 3
            Me.columnstrTokuten31.MaxLength = 3
            Me.columnstrTokuten32.MaxLength = 3
            Me.columnstrTokuten33.MaxLength = 3
            Me.columnstrTokuten34.MaxLength = 3
            Me.columnstrTokuten35.MaxLength = 3
            Me.columnstrTokuten36.MaxLength = 3
            Me.columnstrTokuten37.MaxLength = 3
            Me.columnstrTokuten38.MaxLength = 3
            Me.columnstrTokuten39.MaxLength = 3
            Me.columnstrTokuten40.MaxLength = 3
            Me.columnstrTokuten41.MaxLength = 3
            Me.columnstrTokuten42.MaxLength = 3
            Me.columnstrTokuten43.MaxLength = 3
            Me.columnstrTokuten44.MaxLength = 3
            Me.columnstrTokuten45.MaxLength = 3
            Me.columnstrTokuten46.MaxLength = 3
            Me.columnstrTokuten47.MaxLength = 3
            Me.columnstrTokuten48.MaxLength = 3
            Me.columnstrTokuten49.MaxLength = 3
            Me.columnstrTokuten50.MaxLength = 3
            Me.columnstrTokuten51.MaxLength = 3
            Me.columnstrTokuten52.MaxLength = 3
            Me.columnstrTokuten53.MaxLength = 3
            Me.columnstrTokuten54.MaxLength = 3
            Me.columnstrTokuten55.MaxLength = 3
            Me.columnstrTokuten56.MaxLength = 3
            Me.columnstrTokuten57.MaxLength = 3
            Me.columnstrTokuten58.MaxLength = 3
            Me.columnstrTokuten59.MaxLength = 3
            Me.columnstrTokuten60.MaxLength = 3
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewW_SyukeiSyoRow() As W_SyukeiSyoRow
            Return CType(Me.NewRow,W_SyukeiSyoRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New W_SyukeiSyoRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(W_SyukeiSyoRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.W_SyukeiSyoRowChangedEvent) Is Nothing) Then
                RaiseEvent W_SyukeiSyoRowChanged(Me, New W_SyukeiSyoRowChangeEvent(CType(e.Row,W_SyukeiSyoRow), e.Action))
            End If
        End Sub
        
    End Class
    
End Class
