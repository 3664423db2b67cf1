Option Strict Off
Option Explicit On

Partial Public Class DsSP
    Inherits Global.System.Data.DataSet
    
    Partial Public Class W_Cell3_UpdateRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell24() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell24Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell24' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell24Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell25() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell25Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell25' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell25Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell26() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell26Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell26' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell26Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell27() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell27Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell27' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell27Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell28() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell28Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell28' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell28Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell29() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell29Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell29' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell29Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell30() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell30Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell30' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell30Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell31() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell31Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell31' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell31Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell32() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell32Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell32' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell32Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell33() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell33Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell33' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell33Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell34() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell34Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell34' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell34Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell35() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell35Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell35' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell35Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell36() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell36Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell36' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell36Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell37() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell37Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell37' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell37Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell38() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell38Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell38' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell38Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell39() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell39Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell39' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell39Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell40() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell40Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell40' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell40Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell41() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell41Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell41' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell41Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell42() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell42Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell42' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell42Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell43() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell43Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell43' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell43Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell44() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell44Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell44' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell44Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell45() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell45Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell45' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell45Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell46() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell46Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell46' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell46Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell47() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell47Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell47' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell47Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell48() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell48Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell48' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell48Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell49() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell49Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell49' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell49Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell50() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell50Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell50' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell50Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell51() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell51Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell51' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell51Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell52() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell52Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell52' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell52Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell53() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell53Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell53' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell53Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell54() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell54Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell54' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell54Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell55() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell55Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell55' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell55Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell56() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell56Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell56' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell56Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell57() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell57Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell57' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell57Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell58() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell58Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell58' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell58Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell59() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell59Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell59' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell59Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell60() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.strCell60Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'strCell60' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.strCell60Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bytKetsu() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3_Update.bytKetsuColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3_Update' にある列 'bytKetsu' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3_Update.bytKetsuColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
