Partial Public Class DsSP
    Inherits Global.System.Data.DataSet
    
    Partial Public Class W_Cell3_UpdateDataTable
        Inherits Global.System.Data.TypedTableBase(Of W_Cell3_UpdateRow)

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Private Sub InitClass()
            Me.columnintSyuseki = New Global.System.Data.DataColumn("intSyuseki", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintSyuseki)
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
            Me.columnbytKetsu = New Global.System.Data.DataColumn("bytKetsu", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbytKetsu)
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

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Function NewW_Cell3_UpdateRow() As W_Cell3_UpdateRow
            Return CType(Me.NewRow, W_Cell3_UpdateRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New W_Cell3_UpdateRow(builder)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(W_Cell3_UpdateRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.W_Cell3_UpdateRowChangedEvent) Is Nothing) Then
                RaiseEvent W_Cell3_UpdateRowChanged(Me, New W_Cell3_UpdateRowChangeEvent(CType(e.Row, W_Cell3_UpdateRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.W_Cell3_UpdateRowChangingEvent) Is Nothing) Then
                RaiseEvent W_Cell3_UpdateRowChanging(Me, New W_Cell3_UpdateRowChangeEvent(CType(e.Row, W_Cell3_UpdateRow), e.Action))
            End If
        End Sub

    End Class

End Class
