Option Strict Off
Option Explicit On

Partial Public Class DsSP
    Inherits Global.System.Data.DataSet
    
    Partial Public Class W_SyukeiSyoRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten41() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten41Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten41' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten41Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten42() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten42Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten42' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten42Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten43() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten43Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten43' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten43Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten44() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten44Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten44' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten44Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten45() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten45Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten45' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten45Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten46() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten46Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten46' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten46Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten47() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten47Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten47' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten47Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten48() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten48Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten48' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten48Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten49() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten49Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten49' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten49Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten50() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten50Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten50' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten50Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten51() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten51Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten51' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten51Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten52() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten52Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten52' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten52Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten53() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten53Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten53' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten53Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten54() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten54Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten54' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten54Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten55() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten55Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten55' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten55Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten56() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten56Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten56' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten56Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten57() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten57Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten57' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten57Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten58() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten58Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten58' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten58Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten59() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten59Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten59' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten59Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTokuten60() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.strTokuten60Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'strTokuten60' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.strTokuten60Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bytKetsu() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.bytKetsuColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'bytKetsu' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.bytKetsuColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bytRetsu() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.bytRetsuColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'bytRetsu' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.bytRetsuColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bytClass() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableW_SyukeiSyo.bytClassColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_SyukeiSyo' にある列 'bytClass' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_SyukeiSyo.bytClassColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsintNendoNull() As Boolean
            Return Me.IsNull(Me.tableW_SyukeiSyo.intNendoColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetintNendoNull()
            Me(Me.tableW_SyukeiSyo.intNendoColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbytNenNull() As Boolean
            Return Me.IsNull(Me.tableW_SyukeiSyo.bytNenColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbytNenNull()
            Me(Me.tableW_SyukeiSyo.bytNenColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrKumiNull() As Boolean
            Return Me.IsNull(Me.tableW_SyukeiSyo.strKumiColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrKumiNull()
            Me(Me.tableW_SyukeiSyo.strKumiColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsintSyusekiNull() As Boolean
            Return Me.IsNull(Me.tableW_SyukeiSyo.intSyusekiColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetintSyusekiNull()
            Me(Me.tableW_SyukeiSyo.intSyusekiColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbytSubjectcdNull() As Boolean
            Return Me.IsNull(Me.tableW_SyukeiSyo.bytSubjectcdColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbytSubjectcdNull()
            Me(Me.tableW_SyukeiSyo.bytSubjectcdColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrTangenCdNull() As Boolean
            Return Me.IsNull(Me.tableW_SyukeiSyo.strTangenCdColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrTangenCdNull()
            Me(Me.tableW_SyukeiSyo.strTangenCdColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrTokuten1Null() As Boolean
            Return Me.IsNull(Me.tableW_SyukeiSyo.strTokuten1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrTokuten1Null()
            Me(Me.tableW_SyukeiSyo.strTokuten1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrTokuten2Null() As Boolean
            Return Me.IsNull(Me.tableW_SyukeiSyo.strTokuten2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrTokuten2Null()
            Me(Me.tableW_SyukeiSyo.strTokuten2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrTokuten3Null() As Boolean
            Return Me.IsNull(Me.tableW_SyukeiSyo.strTokuten3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrTokuten3Null()
            Me(Me.tableW_SyukeiSyo.strTokuten3Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrTokuten4Null() As Boolean
            Return Me.IsNull(Me.tableW_SyukeiSyo.strTokuten4Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrTokuten4Null()
            Me(Me.tableW_SyukeiSyo.strTokuten4Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrTokuten5Null() As Boolean
            Return Me.IsNull(Me.tableW_SyukeiSyo.strTokuten5Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrTokuten5Null()
            Me(Me.tableW_SyukeiSyo.strTokuten5Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrTokuten6Null() As Boolean
            Return Me.IsNull(Me.tableW_SyukeiSyo.strTokuten6Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrTokuten6Null()
            Me(Me.tableW_SyukeiSyo.strTokuten6Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrTokuten7Null() As Boolean
            Return Me.IsNull(Me.tableW_SyukeiSyo.strTokuten7Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrTokuten7Null()
            Me(Me.tableW_SyukeiSyo.strTokuten7Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrTokuten8Null() As Boolean
            Return Me.IsNull(Me.tableW_SyukeiSyo.strTokuten8Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrTokuten8Null()
            Me(Me.tableW_SyukeiSyo.strTokuten8Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrTokuten9Null() As Boolean
            Return Me.IsNull(Me.tableW_SyukeiSyo.strTokuten9Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrTokuten9Null()
            Me(Me.tableW_SyukeiSyo.strTokuten9Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrTokuten10Null() As Boolean
            Return Me.IsNull(Me.tableW_SyukeiSyo.strTokuten10Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrTokuten10Null()
            Me(Me.tableW_SyukeiSyo.strTokuten10Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrTokuten11Null() As Boolean
            Return Me.IsNull(Me.tableW_SyukeiSyo.strTokuten11Column)
        End Function
        
    End Class
    
End Class
