Option Strict Off
Option Explicit On

Partial Public Class DsSP
    Inherits Global.System.Data.DataSet
    
    Partial Public Class W_Cell3_UpdateRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten1() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten1' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten2() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten2' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten3() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten3' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten4() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten4' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten5() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten5' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten6() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten6Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten6' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten7() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten7Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten7' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten8() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten8' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten9() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten9' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten10() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten10Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten10' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten11() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten11Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten11' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten12() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten12Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten12' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten13() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten13Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten13' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten13Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten14() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten14Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten14' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten14Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten15() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten15Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten15' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten15Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten16() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten16Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten16' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten16Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten17() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten17Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten17' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten17Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten18() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten18Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten18' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten18Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten19() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten19Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten19' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten19Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten20() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten20Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten20' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten20Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten21() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten21Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten21' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten21Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten22() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten22Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten22' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten22Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten23() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten23Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten23' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten23Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten24() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten24Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten24' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten24Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten25() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten25Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten25' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten25Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten26() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten26Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten26' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten26Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten27() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten27Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten27' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten27Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten28() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten28Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten28' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten28Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten29() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten29Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten29' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten29Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten30() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten30Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten30' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten30Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten31() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten31Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten31' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten31Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten32() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten32Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten32' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten32Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten33() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten33Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten33' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten33Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten34() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten34Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten34' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten34Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten35() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten35Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten35' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten35Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten36() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten36Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten36' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten36Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten37() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strTokuten37Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strTokuten37' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strTokuten37Column) = value
            End Set
        End Property
        
    End Class
    
End Class
