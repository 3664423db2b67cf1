Partial Public Class DsSP
    Inherits Global.System.Data.DataSet
    
    Partial Public Class W_Cell3DataTable
        Inherits Global.System.Data.TypedTableBase(Of W_Cell3Row)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strCell59Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCell59
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strCell60Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCell60
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As W_Cell3Row
            Get
                Return CType(Me.Rows(index),W_Cell3Row)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event W_Cell3RowChanging As W_Cell3RowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event W_Cell3RowChanged As W_Cell3RowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event W_Cell3RowDeleting As W_Cell3RowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event W_Cell3RowDeleted As W_Cell3RowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddW_Cell3Row(ByVal row As W_Cell3Row)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddW_Cell3Row( _
                    ByVal intNendo As Short,  _
                    ByVal bytNen As Byte,  _
                    ByVal strKumi As String,  _
                    ByVal bytClass As Byte,  _
                    ByVal intSyuseki As Short,  _
                    ByVal intSyusekiGenuine As Short,  _
                    ByVal strName As String,  _
                    ByVal intTokuten As Short,  _
                    ByVal bytSeito As Byte,  _
                    ByVal bytSeitoritsu As Byte,  _
                    ByVal bytGoto As Byte,  _
                    ByVal intOrderby As Integer,  _
                    ByVal strCell1 As String,  _
                    ByVal strCell2 As String,  _
                    ByVal strCell3 As String,  _
                    ByVal strCell4 As String,  _
                    ByVal strCell5 As String,  _
                    ByVal strCell6 As String,  _
                    ByVal strCell7 As String,  _
                    ByVal strCell8 As String,  _
                    ByVal strCell9 As String,  _
                    ByVal strCell10 As String,  _
                    ByVal strCell11 As String,  _
                    ByVal strCell12 As String,  _
                    ByVal strCell13 As String,  _
                    ByVal strCell14 As String,  _
                    ByVal strCell15 As String,  _
                    ByVal strCell16 As String,  _
                    ByVal strCell17 As String,  _
                    ByVal strCell18 As String,  _
                    ByVal strCell19 As String,  _
                    ByVal strCell20 As String,  _
                    ByVal strCell21 As String,  _
                    ByVal strCell22 As String,  _
                    ByVal strCell23 As String,  _
                    ByVal strCell24 As String,  _
                    ByVal strCell25 As String,  _
                    ByVal strCell26 As String,  _
                    ByVal strCell27 As String,  _
                    ByVal strCell28 As String,  _
                    ByVal strCell29 As String,  _
                    ByVal strCell30 As String,  _
                    ByVal strCell31 As String,  _
                    ByVal strCell32 As String,  _
                    ByVal strCell33 As String,  _
                    ByVal strCell34 As String,  _
                    ByVal strCell35 As String,  _
                    ByVal strCell36 As String,  _
                    ByVal strCell37 As String,  _
                    ByVal strCell38 As String,  _
                    ByVal strCell39 As String,  _
                    ByVal strCell40 As String,  _
                    ByVal strCell41 As String,  _
                    ByVal strCell42 As String,  _
                    ByVal strCell43 As String,  _
                    ByVal strCell44 As String,  _
                    ByVal strCell45 As String,  _
                    ByVal strCell46 As String,  _
                    ByVal strCell47 As String,  _
                    ByVal strCell48 As String,  _
                    ByVal strCell49 As String,  _
                    ByVal strCell50 As String,  _
                    ByVal strCell51 As String,  _
                    ByVal strCell52 As String,  _
                    ByVal strCell53 As String,  _
                    ByVal strCell54 As String,  _
                    ByVal strCell55 As String,  _
                    ByVal strCell56 As String,  _
                    ByVal strCell57 As String,  _
                    ByVal strCell58 As String,  _
                    ByVal strCell59 As String,  _
                    ByVal strCell60 As String) As W_Cell3Row
            Dim rowW_Cell3Row As W_Cell3Row = CType(Me.NewRow,W_Cell3Row)
            Dim columnValuesArray() As Object = New Object() {intNendo, bytNen, strKumi, bytClass, intSyuseki, intSyusekiGenuine, strName, intTokuten, bytSeito, bytSeitoritsu, bytGoto, intOrderby, strCell1, strCell2, strCell3, strCell4, strCell5, strCell6, strCell7, strCell8, strCell9, strCell10, strCell11, strCell12, strCell13, strCell14, strCell15, strCell16, strCell17, strCell18, strCell19, strCell20, strCell21, strCell22, strCell23, strCell24, strCell25, strCell26, strCell27, strCell28, strCell29, strCell30, strCell31, strCell32, strCell33, strCell34, strCell35, strCell36, strCell37, strCell38, strCell39, strCell40, strCell41, strCell42, strCell43, strCell44, strCell45, strCell46, strCell47, strCell48, strCell49, strCell50, strCell51, strCell52, strCell53, strCell54, strCell55, strCell56, strCell57, strCell58, strCell59, strCell60}
            rowW_Cell3Row.ItemArray = columnValuesArray
            Me.Rows.Add(rowW_Cell3Row)
            Return rowW_Cell3Row
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As W_Cell3DataTable = CType(MyBase.Clone,W_Cell3DataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New W_Cell3DataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnintNendo = MyBase.Columns("intNendo")
            Me.columnbytNen = MyBase.Columns("bytNen")
            Me.columnstrKumi = MyBase.Columns("strKumi")
            Me.columnbytClass = MyBase.Columns("bytClass")
            Me.columnintSyuseki = MyBase.Columns("intSyuseki")
            Me.columnintSyusekiGenuine = MyBase.Columns("intSyusekiGenuine")
            Me.columnstrName = MyBase.Columns("strName")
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
            Me.columnbytClass = New Global.System.Data.DataColumn("bytClass", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbytClass)
            Me.columnintSyuseki = New Global.System.Data.DataColumn("intSyuseki", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintSyuseki)
            Me.columnintSyusekiGenuine = New Global.System.Data.DataColumn("intSyusekiGenuine", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintSyusekiGenuine)
            Me.columnstrName = New Global.System.Data.DataColumn("strName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrName)
            Me.columnintTokuten = New Global.System.Data.DataColumn("intTokuten", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintTokuten)
            Me.columnbytSeito = New Global.System.Data.DataColumn("bytSeito", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbytSeito)
            Me.columnbytSeitoritsu = New Global.System.Data.DataColumn("bytSeitoritsu", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbytSeitoritsu)
            Me.columnbytGoto = New Global.System.Data.DataColumn("bytGoto", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbytGoto)
            Me.columnintOrderby = New Global.System.Data.DataColumn("intOrderby", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintOrderby)
            Me.columnstrCell1 = New Global.System.Data.DataColumn("strCell1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell1)
            Me.columnstrCell2 = New Global.System.Data.DataColumn("strCell2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell2)
            Me.columnstrCell3 = New Global.System.Data.DataColumn("strCell3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell3)
            Me.columnstrCell4 = New Global.System.Data.DataColumn("strCell4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell4)
            Me.columnstrCell5 = New Global.System.Data.DataColumn("strCell5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell5)
            Me.columnstrCell6 = New Global.System.Data.DataColumn("strCell6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell6)
            Me.columnstrCell7 = New Global.System.Data.DataColumn("strCell7", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell7)
            Me.columnstrCell8 = New Global.System.Data.DataColumn("strCell8", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell8)
            Me.columnstrCell9 = New Global.System.Data.DataColumn("strCell9", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell9)
            Me.columnstrCell10 = New Global.System.Data.DataColumn("strCell10", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell10)
            Me.columnstrCell11 = New Global.System.Data.DataColumn("strCell11", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell11)
            Me.columnstrCell12 = New Global.System.Data.DataColumn("strCell12", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell12)
            Me.columnstrCell13 = New Global.System.Data.DataColumn("strCell13", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell13)
            Me.columnstrCell14 = New Global.System.Data.DataColumn("strCell14", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell14)
            Me.columnstrCell15 = New Global.System.Data.DataColumn("strCell15", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell15)
            Me.columnstrCell16 = New Global.System.Data.DataColumn("strCell16", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell16)
            Me.columnstrCell17 = New Global.System.Data.DataColumn("strCell17", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell17)
            Me.columnstrCell18 = New Global.System.Data.DataColumn("strCell18", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell18)
            Me.columnstrCell19 = New Global.System.Data.DataColumn("strCell19", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell19)
            Me.columnstrCell20 = New Global.System.Data.DataColumn("strCell20", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell20)
            Me.columnstrCell21 = New Global.System.Data.DataColumn("strCell21", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell21)
            Me.columnstrCell22 = New Global.System.Data.DataColumn("strCell22", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell22)
            Me.columnstrCell23 = New Global.System.Data.DataColumn("strCell23", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell23)
            Me.columnstrCell24 = New Global.System.Data.DataColumn("strCell24", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell24)
            Me.columnstrCell25 = New Global.System.Data.DataColumn("strCell25", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell25)
            Me.columnstrCell26 = New Global.System.Data.DataColumn("strCell26", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell26)
            Me.columnstrCell27 = New Global.System.Data.DataColumn("strCell27", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell27)
            Me.columnstrCell28 = New Global.System.Data.DataColumn("strCell28", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell28)
            Me.columnstrCell29 = New Global.System.Data.DataColumn("strCell29", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell29)
            Me.columnstrCell30 = New Global.System.Data.DataColumn("strCell30", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell30)
            Me.columnstrCell31 = New Global.System.Data.DataColumn("strCell31", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell31)
            Me.columnstrCell32 = New Global.System.Data.DataColumn("strCell32", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell32)
            Me.columnstrCell33 = New Global.System.Data.DataColumn("strCell33", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell33)
            Me.columnstrCell34 = New Global.System.Data.DataColumn("strCell34", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell34)
            Me.columnstrCell35 = New Global.System.Data.DataColumn("strCell35", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell35)
            Me.columnstrCell36 = New Global.System.Data.DataColumn("strCell36", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell36)
            Me.columnstrCell37 = New Global.System.Data.DataColumn("strCell37", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell37)
            Me.columnstrCell38 = New Global.System.Data.DataColumn("strCell38", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell38)
            Me.columnstrCell39 = New Global.System.Data.DataColumn("strCell39", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell39)
            Me.columnstrCell40 = New Global.System.Data.DataColumn("strCell40", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell40)
            Me.columnstrCell41 = New Global.System.Data.DataColumn("strCell41", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell41)
            Me.columnstrCell42 = New Global.System.Data.DataColumn("strCell42", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell42)
            Me.columnstrCell43 = New Global.System.Data.DataColumn("strCell43", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell43)
            Me.columnstrCell44 = New Global.System.Data.DataColumn("strCell44", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell44)
            Me.columnstrCell45 = New Global.System.Data.DataColumn("strCell45", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell45)
            Me.columnstrCell46 = New Global.System.Data.DataColumn("strCell46", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell46)
            Me.columnstrCell47 = New Global.System.Data.DataColumn("strCell47", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell47)
            Me.columnstrCell48 = New Global.System.Data.DataColumn("strCell48", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell48)
            Me.columnstrCell49 = New Global.System.Data.DataColumn("strCell49", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell49)
            Me.columnstrCell50 = New Global.System.Data.DataColumn("strCell50", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell50)
            Me.columnstrCell51 = New Global.System.Data.DataColumn("strCell51", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell51)
            Me.columnstrCell52 = New Global.System.Data.DataColumn("strCell52", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell52)
            Me.columnstrCell53 = New Global.System.Data.DataColumn("strCell53", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell53)
            Me.columnstrCell54 = New Global.System.Data.DataColumn("strCell54", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell54)
            Me.columnstrCell55 = New Global.System.Data.DataColumn("strCell55", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell55)
            Me.columnstrCell56 = New Global.System.Data.DataColumn("strCell56", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell56)
            Me.columnstrCell57 = New Global.System.Data.DataColumn("strCell57", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell57)
            Me.columnstrCell58 = New Global.System.Data.DataColumn("strCell58", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell58)
            Me.columnstrCell59 = New Global.System.Data.DataColumn("strCell59", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell59)
            Me.columnstrCell60 = New Global.System.Data.DataColumn("strCell60", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCell60)
            Me.columnstrKumi.MaxLength = 10
            Me.columnstrName.MaxLength = 20
            Me.columnstrCell1.MaxLength = 5
            Me.columnstrCell2.MaxLength = 5
            Me.columnstrCell3.MaxLength = 5
            Me.columnstrCell4.MaxLength = 5
            Me.columnstrCell5.MaxLength = 5
            Me.columnstrCell6.MaxLength = 5
            Me.columnstrCell7.MaxLength = 5
            Me.columnstrCell8.MaxLength = 5
            Me.columnstrCell9.MaxLength = 5
            Me.columnstrCell10.MaxLength = 5
            Me.columnstrCell11.MaxLength = 5
            Me.columnstrCell12.MaxLength = 5
            Me.columnstrCell13.MaxLength = 5
            Me.columnstrCell14.MaxLength = 5
            Me.columnstrCell15.MaxLength = 5
            Me.columnstrCell16.MaxLength = 5
            Me.columnstrCell17.MaxLength = 5
            Me.columnstrCell18.MaxLength = 5
            Me.columnstrCell19.MaxLength = 5
            Me.columnstrCell20.MaxLength = 5
            Me.columnstrCell21.MaxLength = 5
            Me.columnstrCell22.MaxLength = 5
            Me.columnstrCell23.MaxLength = 5
            Me.columnstrCell24.MaxLength = 5
            Me.columnstrCell25.MaxLength = 5
            Me.columnstrCell26.MaxLength = 5
            Me.columnstrCell27.MaxLength = 5
            Me.columnstrCell28.MaxLength = 5
            Me.columnstrCell29.MaxLength = 5
            Me.columnstrCell30.MaxLength = 5
            Me.columnstrCell31.MaxLength = 5
            Me.columnstrCell32.MaxLength = 5
            Me.columnstrCell33.MaxLength = 5
            Me.columnstrCell34.MaxLength = 5
            Me.columnstrCell35.MaxLength = 5
            Me.columnstrCell36.MaxLength = 5
            Me.columnstrCell37.MaxLength = 5
            Me.columnstrCell38.MaxLength = 5
            Me.columnstrCell39.MaxLength = 5
            Me.columnstrCell40.MaxLength = 5
            Me.columnstrCell41.MaxLength = 5
            Me.columnstrCell42.MaxLength = 5
            Me.columnstrCell43.MaxLength = 5
            Me.columnstrCell44.MaxLength = 5
            Me.columnstrCell45.MaxLength = 5
            Me.columnstrCell46.MaxLength = 5
            Me.columnstrCell47.MaxLength = 5
            Me.columnstrCell48.MaxLength = 5
            Me.columnstrCell49.MaxLength = 5
            Me.columnstrCell50.MaxLength = 5
            Me.columnstrCell51.MaxLength = 5
            Me.columnstrCell52.MaxLength = 5
            Me.columnstrCell53.MaxLength = 5
            Me.columnstrCell54.MaxLength = 5
            Me.columnstrCell55.MaxLength = 5
            Me.columnstrCell56.MaxLength = 5
            Me.columnstrCell57.MaxLength = 5
            Me.columnstrCell58.MaxLength = 5
            Me.columnstrCell59.MaxLength = 5
            Me.columnstrCell60.MaxLength = 5
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewW_Cell3Row() As W_Cell3Row
            Return CType(Me.NewRow,W_Cell3Row)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New W_Cell3Row(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(W_Cell3Row)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.W_Cell3RowChangedEvent) Is Nothing) Then
                RaiseEvent W_Cell3RowChanged(Me, New W_Cell3RowChangeEvent(CType(e.Row,W_Cell3Row), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.W_Cell3RowChangingEvent) Is Nothing) Then
                RaiseEvent W_Cell3RowChanging(Me, New W_Cell3RowChangeEvent(CType(e.Row,W_Cell3Row), e.Action))
            End If
        End Sub
        
    End Class
    
End Class
