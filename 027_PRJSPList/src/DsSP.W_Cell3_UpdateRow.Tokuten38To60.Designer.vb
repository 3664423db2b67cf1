Partial Public Class DsSP
    Inherits Global.System.Data.DataSet
    
    Partial Public Class W_Cell3_UpdateRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten38() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten38Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten38' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten38Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten39() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten39Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten39' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten39Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten40() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten40Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten40' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten40Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten41() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten41Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten41' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten41Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten42() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten42Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten42' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten42Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten43() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten43Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten43' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten43Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten44() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten44Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten44' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten44Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten45() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten45Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten45' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten45Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten46() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten46Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten46' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten46Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten47() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten47Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten47' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten47Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten48() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten48Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten48' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten48Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten49() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten49Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten49' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten49Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten50() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten50Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten50' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten50Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten51() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten51Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten51' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten51Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten52() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten52Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten52' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten52Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten53() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten53Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten53' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten53Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten54() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten54Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten54' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten54Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten55() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten55Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten55' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten55Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten56() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten56Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten56' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten56Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten57() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten57Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten57' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten57Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten58() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten58Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten58' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten58Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten59() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten59Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten59' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten59Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten60() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten60Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten60' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten60Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsintSyusekiNull() As Boolean
            Return Me.IsNull(Me.tableW_Cell3_Update.intSyusekiColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetintSyusekiNull()
            Me(Me.tableW_Cell3_Update.intSyusekiColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsintTokutenNull() As Boolean
            Return Me.IsNull(Me.tableW_Cell3_Update.intTokutenColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetintTokutenNull()
            Me(Me.tableW_Cell3_Update.intTokutenColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbytSeitoNull() As Boolean
            Return Me.IsNull(Me.tableW_Cell3_Update.bytSeitoColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbytSeitoNull()
            Me(Me.tableW_Cell3_Update.bytSeitoColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbytSeitoritsuNull() As Boolean
            Return Me.IsNull(Me.tableW_Cell3_Update.bytSeitoritsuColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbytSeitoritsuNull()
            Me(Me.tableW_Cell3_Update.bytSeitoritsuColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbytGotoNull() As Boolean
            Return Me.IsNull(Me.tableW_Cell3_Update.bytGotoColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbytGotoNull()
            Me(Me.tableW_Cell3_Update.bytGotoColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsintOrderbyNull() As Boolean
            Return Me.IsNull(Me.tableW_Cell3_Update.intOrderbyColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetintOrderbyNull()
            Me(Me.tableW_Cell3_Update.intOrderbyColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrCell1Null() As Boolean
            Return Me.IsNull(Me.tableW_Cell3_Update.strCell1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrCell1Null()
            Me(Me.tableW_Cell3_Update.strCell1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrCell2Null() As Boolean
            Return Me.IsNull(Me.tableW_Cell3_Update.strCell2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrCell2Null()
            Me(Me.tableW_Cell3_Update.strCell2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrCell3Null() As Boolean
            Return Me.IsNull(Me.tableW_Cell3_Update.strCell3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrCell3Null()
            Me(Me.tableW_Cell3_Update.strCell3Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrCell4Null() As Boolean
            Return Me.IsNull(Me.tableW_Cell3_Update.strCell4Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrCell4Null()
            Me(Me.tableW_Cell3_Update.strCell4Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrCell5Null() As Boolean
            Return Me.IsNull(Me.tableW_Cell3_Update.strCell5Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrCell5Null()
            Me(Me.tableW_Cell3_Update.strCell5Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrCell6Null() As Boolean
            Return Me.IsNull(Me.tableW_Cell3_Update.strCell6Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrCell6Null()
            Me(Me.tableW_Cell3_Update.strCell6Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrCell7Null() As Boolean
            Return Me.IsNull(Me.tableW_Cell3_Update.strCell7Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrCell7Null()
            Me(Me.tableW_Cell3_Update.strCell7Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrCell8Null() As Boolean
            Return Me.IsNull(Me.tableW_Cell3_Update.strCell8Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrCell8Null()
            Me(Me.tableW_Cell3_Update.strCell8Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrCell9Null() As Boolean
            Return Me.IsNull(Me.tableW_Cell3_Update.strCell9Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrCell9Null()
            Me(Me.tableW_Cell3_Update.strCell9Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrCell10Null() As Boolean
            Return Me.IsNull(Me.tableW_Cell3_Update.strCell10Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrCell10Null()
            Me(Me.tableW_Cell3_Update.strCell10Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrCell11Null() As Boolean
            Return Me.IsNull(Me.tableW_Cell3_Update.strCell11Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrCell11Null()
            Me(Me.tableW_Cell3_Update.strCell11Column) = Global.System.Convert.DBNull
        End Sub
        
    End Class
    
End Class
