Option Strict Off
Option Explicit On

Partial Public Class DsSP
    Inherits Global.System.Data.DataSet
    
    Partial Public Class W_Cell3_UpdateDataTable
        Inherits Global.System.Data.TypedTableBase(Of W_Cell3_UpdateRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent W_Cell3_UpdateRowDeleted(Me, New W_Cell3_UpdateRowChangeEvent(CType(e.Row,W_Cell3_UpdateRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent W_Cell3_UpdateRowDeleting(Me, New W_Cell3_UpdateRowChangeEvent(CType(e.Row,W_Cell3_UpdateRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemoveW_Cell3_UpdateRow(ByVal row As W_Cell3_UpdateRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DsSP = New DsSP()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "W_Cell3_UpdateDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class TangenComboRow
        Inherits Global.System.Data.DataRow
        
        Private tableTangenCombo As TangenComboDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableTangenCombo = CType(Me.Table,TangenComboDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTangenCd() As String
            Get
                Try 
                    Return CType(Me(Me.tableTangenCombo.strTangenCdColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'TangenCombo' にある列 'strTangenCd' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableTangenCombo.strTangenCdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTangenNm() As String
            Get
                Try 
                    Return CType(Me(Me.tableTangenCombo.strTangenNmColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'TangenCombo' にある列 'strTangenNm' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableTangenCombo.strTangenNmColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrTangenCdNull() As Boolean
            Return Me.IsNull(Me.tableTangenCombo.strTangenCdColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrTangenCdNull()
            Me(Me.tableTangenCombo.strTangenCdColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrTangenNmNull() As Boolean
            Return Me.IsNull(Me.tableTangenCombo.strTangenNmColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrTangenNmNull()
            Me(Me.tableTangenCombo.strTangenNmColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class W_Cell3Row
        Inherits Global.System.Data.DataRow
        
        Private tableW_Cell3 As W_Cell3DataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableW_Cell3 = CType(Me.Table,W_Cell3DataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intNendo() As Short
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.intNendoColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'intNendo' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.intNendoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bytNen() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.bytNenColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'bytNen' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.bytNenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strKumi() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strKumiColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strKumi' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strKumiColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bytClass() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.bytClassColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'bytClass' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.bytClassColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intSyuseki() As Short
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.intSyusekiColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'intSyuseki' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.intSyusekiColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intSyusekiGenuine() As Short
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.intSyusekiGenuineColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'intSyusekiGenuine' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.intSyusekiGenuineColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strName() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strName' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intTokuten() As Short
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.intTokutenColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'intTokuten' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.intTokutenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bytSeito() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.bytSeitoColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'bytSeito' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.bytSeitoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bytSeitoritsu() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.bytSeitoritsuColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'bytSeitoritsu' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.bytSeitoritsuColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bytGoto() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.bytGotoColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'bytGoto' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.bytGotoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intOrderby() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.intOrderbyColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'intOrderby' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.intOrderbyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell1() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell1' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell2() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell2' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell3() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell3' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell4() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell4' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell5() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell5' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell6() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell6Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell6' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell7() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell7Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell7' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell8() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell8' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell9() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell9' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell10() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell10Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell10' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell11() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell11Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell11' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell12() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell12Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell12' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell13() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell13Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell13' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell13Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell14() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell14Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell14' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell14Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCell15() As String
            Get
                Try 
                    Return CType(Me(Me.tableW_Cell3.strCell15Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'W_Cell3' にある列 'strCell15' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableW_Cell3.strCell15Column) = value
            End Set
        End Property
        
    End Class
    
End Class
