Partial Public Class DsSP
    Inherits Global.System.Data.DataSet
    
    Partial Public Class W_SyukeiSyoRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrTokuten55Null()
            Me(Me.tableW_SyukeiSyo.strTokuten55Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrTokuten56Null() As Boolean
            Return Me.IsNull(Me.tableW_SyukeiSyo.strTokuten56Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrTokuten56Null()
            Me(Me.tableW_SyukeiSyo.strTokuten56Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrTokuten57Null() As Boolean
            Return Me.IsNull(Me.tableW_SyukeiSyo.strTokuten57Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrTokuten57Null()
            Me(Me.tableW_SyukeiSyo.strTokuten57Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrTokuten58Null() As Boolean
            Return Me.IsNull(Me.tableW_SyukeiSyo.strTokuten58Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrTokuten58Null()
            Me(Me.tableW_SyukeiSyo.strTokuten58Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrTokuten59Null() As Boolean
            Return Me.IsNull(Me.tableW_SyukeiSyo.strTokuten59Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrTokuten59Null()
            Me(Me.tableW_SyukeiSyo.strTokuten59Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrTokuten60Null() As Boolean
            Return Me.IsNull(Me.tableW_SyukeiSyo.strTokuten60Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrTokuten60Null()
            Me(Me.tableW_SyukeiSyo.strTokuten60Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbytKetsuNull() As Boolean
            Return Me.IsNull(Me.tableW_SyukeiSyo.bytKetsuColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbytKetsuNull()
            Me(Me.tableW_SyukeiSyo.bytKetsuColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbytRetsuNull() As Boolean
            Return Me.IsNull(Me.tableW_SyukeiSyo.bytRetsuColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbytRetsuNull()
            Me(Me.tableW_SyukeiSyo.bytRetsuColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbytClassNull() As Boolean
            Return Me.IsNull(Me.tableW_SyukeiSyo.bytClassColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbytClassNull()
            Me(Me.tableW_SyukeiSyo.bytClassColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class W_Cell3_UpdateRow
        Inherits Global.System.Data.DataRow
        
        Private tableW_Cell3_Update As W_Cell3_UpdateDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableW_Cell3_Update = CType(Me.Table,W_Cell3_UpdateDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intSyuseki() As Short
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.intSyusekiColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'intSyuseki' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.intSyusekiColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intTokuten() As Short
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.intTokutenColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'intTokuten' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.intTokutenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bytSeito() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.bytSeitoColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'bytSeito' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.bytSeitoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bytSeitoritsu() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.bytSeitoritsuColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'bytSeitoritsu' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.bytSeitoritsuColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bytGoto() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.bytGotoColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'bytGoto' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.bytGotoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intOrderby() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.intOrderbyColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'intOrderby' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.intOrderbyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell1() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell1' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell2() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell2' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell3() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell3' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell4() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell4' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell5() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell5' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell6() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell6Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell6' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell7() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell7Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell7' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell8() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell8' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell9() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell9' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell10() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell10Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell10' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell11() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell11Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell11' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell12() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell12Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell12' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell13() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell13Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell13' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell13Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell14() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell14Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell14' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell14Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell15() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell15Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell15' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell15Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell16() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell16Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell16' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell16Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell17() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell17Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell17' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell17Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell18() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell18Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell18' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell18Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell19() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell19Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell19' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell19Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell20() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell20Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell20' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell20Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell21() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell21Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell21' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell21Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell22() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell22Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell22' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell22Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell23() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell23Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell23' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell23Column) = value
            End Set
        End Property
        
    End Class
    
End Class
