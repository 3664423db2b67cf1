Option Strict Off
Option Explicit On


Partial Public Class DsSP
    Inherits Global.System.Data.DataSet
    
    Partial Public Class W_Cell3Row
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell16() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell16Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell16' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell16Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell17() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell17Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell17' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell17Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell18() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell18Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell18' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell18Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell19() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell19Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell19' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell19Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell20() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell20Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell20' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell20Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell21() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell21Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell21' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell21Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell22() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell22Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell22' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell22Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell23() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell23Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell23' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell23Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell24() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell24Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell24' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell24Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell25() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell25Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell25' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell25Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell26() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell26Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell26' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell26Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell27() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell27Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell27' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell27Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell28() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell28Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell28' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell28Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell29() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell29Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell29' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell29Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell30() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell30Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell30' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell30Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell31() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell31Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell31' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell31Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell32() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell32Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell32' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell32Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell33() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell33Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell33' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell33Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell34() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell34Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell34' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell34Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell35() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell35Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell35' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell35Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell36() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell36Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell36' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell36Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell37() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell37Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell37' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell37Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell38() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell38Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell38' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell38Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell39() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell39Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell39' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell39Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell40() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell40Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell40' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell40Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell41() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell41Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell41' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell41Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell42() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell42Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell42' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell42Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell43() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell43Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell43' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell43Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell44() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell44Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell44' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell44Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell45() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell45Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell45' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell45Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell46() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell46Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell46' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell46Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell47() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell47Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell47' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell47Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell48() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell48Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell48' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell48Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell49() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell49Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell49' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell49Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell50() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell50Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell50' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell50Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell51() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell51Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell51' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell51Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell52() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell52Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell52' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell52Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell53() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell53Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell53' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell53Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell54() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell54Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell54' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell54Column) = value
            End Set
        End Property
        
    End Class
    
End Class
