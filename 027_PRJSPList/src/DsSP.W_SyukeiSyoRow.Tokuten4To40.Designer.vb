Option Strict Off
Option Explicit On

Partial Public Class DsSP
    Inherits Global.System.Data.DataSet
    
    Partial Public Class W_SyukeiSyoRow
        Inherits Global.System.Data.DataRow
        
        Private tableW_SyukeiSyo As W_SyukeiSyoDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten4() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten4' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten5() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten5' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten6() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten6Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten6' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten7() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten7Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten7' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten8() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten8' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten9() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten9' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten10() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten10Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten10' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten11() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten11Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten11' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten12() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten12Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten12' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten13() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten13Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten13' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten13Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten14() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten14Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten14' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten14Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten15() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten15Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten15' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten15Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten16() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten16Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten16' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten16Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten17() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten17Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten17' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten17Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten18() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten18Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten18' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten18Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten19() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten19Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten19' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten19Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten20() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten20Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten20' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten20Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten21() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten21Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten21' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten21Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten22() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten22Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten22' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten22Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten23() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten23Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten23' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten23Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten24() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten24Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten24' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten24Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten25() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten25Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten25' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten25Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten26() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten26Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten26' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten26Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten27() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten27Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten27' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten27Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten28() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten28Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten28' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten28Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten29() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten29Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten29' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten29Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten30() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten30Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten30' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten30Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten31() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten31Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten31' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten31Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten32() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten32Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten32' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten32Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten33() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten33Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten33' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten33Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten34() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten34Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten34' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten34Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten35() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten35Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten35' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten35Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten36() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten36Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten36' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten36Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten37() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten37Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten37' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten37Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten38() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten38Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten38' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten38Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten39() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten39Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten39' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten39Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten40() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten40Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten40' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten40Column) = value
            End Set
        End Property
        
    End Class
    
End Class
