
'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("UM4_GetReportsCalendarEntry"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Public Class UM4_GetReportsCalendarEntry
    Inherits Global.System.Data.DataSet
    
    Private tableGetReportsCalendarEntry As GetReportsCalendarEntryDataTable
    
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, false)
        If (Me.IsBinarySerialized(info, context) = true) Then
            Me.InitVars(false)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)),String)
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("GetReportsCalendarEntry")) Is Nothing) Then
                MyBase.Tables.Add(New GetReportsCalendarEntryDataTable(ds.Tables("GetReportsCalendarEntry")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property GetReportsCalendarEntry() As GetReportsCalendarEntryDataTable
        Get
            Return Me.tableGetReportsCalendarEntry
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.BrowsableAttribute(true),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)>  _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set
            Me._schemaSerializationMode = value
        End Set
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As UM4_GetReportsCalendarEntry = CType(MyBase.Clone,UM4_GetReportsCalendarEntry)
        cln.InitVars
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("GetReportsCalendarEntry")) Is Nothing) Then
                MyBase.Tables.Add(New GetReportsCalendarEntryDataTable(ds.Tables("GetReportsCalendarEntry")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXml(reader)
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Friend Overloads Sub InitVars()
        Me.InitVars(true)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.tableGetReportsCalendarEntry = CType(MyBase.Tables("GetReportsCalendarEntry"),GetReportsCalendarEntryDataTable)
        If (initTable = true) Then
            If (Not (Me.tableGetReportsCalendarEntry) Is Nothing) Then
                Me.tableGetReportsCalendarEntry.InitVars
            End If
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub InitClass()
        Me.DataSetName = "UM4_GetReportsCalendarEntry"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/UM4_GetReportsCalendarEntry.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tableGetReportsCalendarEntry = New GetReportsCalendarEntryDataTable()
        MyBase.Tables.Add(Me.tableGetReportsCalendarEntry)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeGetReportsCalendarEntry() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        Dim ds As UM4_GetReportsCalendarEntry = New UM4_GetReportsCalendarEntry()
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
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
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub GetReportsCalendarEntryRowChangeEventHandler(ByVal sender As Object, ByVal e As GetReportsCalendarEntryRowChangeEvent)
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Public Class GetReportsCalendarEntryDataTable
        Inherits Global.System.Data.TypedTableBase(Of GetReportsCalendarEntryRow)
        
        Private columncalendarEntryID As Global.System.Data.DataColumn
        
        Private columnuserID As Global.System.Data.DataColumn
        
        Private columnuserFirstname As Global.System.Data.DataColumn
        
        Private columnuserSurname As Global.System.Data.DataColumn
        
        Private columnpersonalNr As Global.System.Data.DataColumn
        
        Private columndeputyID As Global.System.Data.DataColumn
        
        Private columndeputyFirstname As Global.System.Data.DataColumn
        
        Private columndeputySurname As Global.System.Data.DataColumn
        
        Private columnentryStart As Global.System.Data.DataColumn
        
        Private columnentryEnd As Global.System.Data.DataColumn
        
        Private columnentryTimeStamp As Global.System.Data.DataColumn
        
        Private columncaption As Global.System.Data.DataColumn
        
        Private columnenabled As Global.System.Data.DataColumn
        
        Private columncalendarEntryTypeID As Global.System.Data.DataColumn
        
        Private columncalendarEntryType As Global.System.Data.DataColumn
        
        Private columncalendarEntryClassID As Global.System.Data.DataColumn
        
        Private columncalendarEntryClass As Global.System.Data.DataColumn
        
        Private columnbackColor As Global.System.Data.DataColumn
        
        Private columnforeColor As Global.System.Data.DataColumn
        
        Private columndayValue As Global.System.Data.DataColumn
        
        Private columnhourValue As Global.System.Data.DataColumn
        
        Private columnisCustom As Global.System.Data.DataColumn
        
        Private columnchargeValue As Global.System.Data.DataColumn
        
        Private columnvisible As Global.System.Data.DataColumn
        
        Private columndoExchangeEntry As Global.System.Data.DataColumn
        
        Private columnfullAssistantRights As Global.System.Data.DataColumn
        
        Private columnoutOfOfficeEmail As Global.System.Data.DataColumn
        
        Private columnplanMode As Global.System.Data.DataColumn
        
        Private columnisAbsence As Global.System.Data.DataColumn
        
        Private columnmultipleApproval As Global.System.Data.DataColumn
        
        Private columncalendarEntryCollisionTypeID As Global.System.Data.DataColumn
        
        Private columncalendarEntryCollision As Global.System.Data.DataColumn
        
        Private columncalendarEntryDayTypeID As Global.System.Data.DataColumn
        
        Private columncalendarEntryDayType As Global.System.Data.DataColumn
        
        Private columnvisibleInApp As Global.System.Data.DataColumn
        
        Private columncalendarEntryDayTimeID As Global.System.Data.DataColumn
        
        Private columncalendarEntryDayTime As Global.System.Data.DataColumn
        
        Private columnoverTimeMinutes As Global.System.Data.DataColumn
        
        Private columnchangerUserID As Global.System.Data.DataColumn
        
        Private columnchangerFirstname As Global.System.Data.DataColumn
        
        Private columnchangerSurname As Global.System.Data.DataColumn
        
        Private columnchangeDateTime As Global.System.Data.DataColumn
        
        Private columncalendarEntryChangeTypeID As Global.System.Data.DataColumn
        
        Private columncalendarEntryChangeType As Global.System.Data.DataColumn
        
        Private columncomment As Global.System.Data.DataColumn
        
        Private columnrowID As Global.System.Data.DataColumn
        
        Private columnorganisationalUnit As Global.System.Data.DataColumn
        
        Private columnyearOverTimeSum As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "GetReportsCalendarEntry"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property calendarEntryIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncalendarEntryID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property userIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnuserID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property userFirstnameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnuserFirstname
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property userSurnameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnuserSurname
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property personalNrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpersonalNr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property deputyIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndeputyID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property deputyFirstnameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndeputyFirstname
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property deputySurnameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndeputySurname
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property entryStartColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnentryStart
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property entryEndColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnentryEnd
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property entryTimeStampColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnentryTimeStamp
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property captionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncaption
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property enabledColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnenabled
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property calendarEntryTypeIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncalendarEntryTypeID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property calendarEntryTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncalendarEntryType
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property calendarEntryClassIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncalendarEntryClassID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property calendarEntryClassColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncalendarEntryClass
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property backColorColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbackColor
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property foreColorColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnforeColor
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property dayValueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndayValue
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property hourValueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnhourValue
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property isCustomColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnisCustom
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property chargeValueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnchargeValue
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property visibleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnvisible
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property doExchangeEntryColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndoExchangeEntry
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property fullAssistantRightsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnfullAssistantRights
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property outOfOfficeEmailColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnoutOfOfficeEmail
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property planModeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnplanMode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property isAbsenceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnisAbsence
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property multipleApprovalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnmultipleApproval
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property calendarEntryCollisionTypeIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncalendarEntryCollisionTypeID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property calendarEntryCollisionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncalendarEntryCollision
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property calendarEntryDayTypeIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncalendarEntryDayTypeID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property calendarEntryDayTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncalendarEntryDayType
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property visibleInAppColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnvisibleInApp
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property calendarEntryDayTimeIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncalendarEntryDayTimeID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property calendarEntryDayTimeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncalendarEntryDayTime
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property overTimeMinutesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnoverTimeMinutes
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property changerUserIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnchangerUserID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property changerFirstnameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnchangerFirstname
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property changerSurnameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnchangerSurname
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property changeDateTimeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnchangeDateTime
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property calendarEntryChangeTypeIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncalendarEntryChangeTypeID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property calendarEntryChangeTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncalendarEntryChangeType
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property commentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncomment
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property rowIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnrowID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property organisationalUnitColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnorganisationalUnit
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property yearOverTimeSumColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnyearOverTimeSum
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As GetReportsCalendarEntryRow
            Get
                Return CType(Me.Rows(index),GetReportsCalendarEntryRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event GetReportsCalendarEntryRowChanging As GetReportsCalendarEntryRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event GetReportsCalendarEntryRowChanged As GetReportsCalendarEntryRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event GetReportsCalendarEntryRowDeleting As GetReportsCalendarEntryRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event GetReportsCalendarEntryRowDeleted As GetReportsCalendarEntryRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddGetReportsCalendarEntryRow(ByVal row As GetReportsCalendarEntryRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddGetReportsCalendarEntryRow(ByVal userID As Long, ByVal userFirstname As String, ByVal userSurname As String, ByVal personalNr As String, ByVal deputyID As Long, ByVal deputyFirstname As String, ByVal deputySurname As String, ByVal entryStart As Date, ByVal entryEnd As Date, ByVal entryTimeStamp As Date, ByVal caption As String, ByVal enabled As Boolean, ByVal calendarEntryTypeID As Integer, ByVal calendarEntryType As String, ByVal calendarEntryClassID As String, ByVal calendarEntryClass As String, ByVal backColor As Integer, ByVal foreColor As Integer, ByVal dayValue As Double, ByVal hourValue As Double, ByVal isCustom As Boolean, ByVal chargeValue As Double, ByVal visible As Boolean, ByVal doExchangeEntry As Boolean, ByVal fullAssistantRights As Boolean, ByVal outOfOfficeEmail As Boolean, ByVal planMode As Boolean, ByVal isAbsence As Boolean, ByVal multipleApproval As Boolean, ByVal calendarEntryCollisionTypeID As String, ByVal calendarEntryCollision As String, ByVal calendarEntryDayTypeID As String, ByVal calendarEntryDayType As String, ByVal visibleInApp As Boolean, ByVal calendarEntryDayTimeID As String, ByVal calendarEntryDayTime As String, ByVal overTimeMinutes As Integer, ByVal changerUserID As Long, ByVal changerFirstname As String, ByVal changerSurname As String, ByVal changeDateTime As Date, ByVal calendarEntryChangeTypeID As String, ByVal calendarEntryChangeType As String, ByVal comment As String, ByVal rowID As Long, ByVal organisationalUnit As String, ByVal yearOverTimeSum As Integer) As GetReportsCalendarEntryRow
            Dim rowGetReportsCalendarEntryRow As GetReportsCalendarEntryRow = CType(Me.NewRow,GetReportsCalendarEntryRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, userID, userFirstname, userSurname, personalNr, deputyID, deputyFirstname, deputySurname, entryStart, entryEnd, entryTimeStamp, caption, enabled, calendarEntryTypeID, calendarEntryType, calendarEntryClassID, calendarEntryClass, backColor, foreColor, dayValue, hourValue, isCustom, chargeValue, visible, doExchangeEntry, fullAssistantRights, outOfOfficeEmail, planMode, isAbsence, multipleApproval, calendarEntryCollisionTypeID, calendarEntryCollision, calendarEntryDayTypeID, calendarEntryDayType, visibleInApp, calendarEntryDayTimeID, calendarEntryDayTime, overTimeMinutes, changerUserID, changerFirstname, changerSurname, changeDateTime, calendarEntryChangeTypeID, calendarEntryChangeType, comment, rowID, organisationalUnit, yearOverTimeSum}
            rowGetReportsCalendarEntryRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowGetReportsCalendarEntryRow)
            Return rowGetReportsCalendarEntryRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function FindByrowID(ByVal rowID As Long) As GetReportsCalendarEntryRow
            Return CType(Me.Rows.Find(New Object() {rowID}),GetReportsCalendarEntryRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As GetReportsCalendarEntryDataTable = CType(MyBase.Clone,GetReportsCalendarEntryDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New GetReportsCalendarEntryDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columncalendarEntryID = MyBase.Columns("calendarEntryID")
            Me.columnuserID = MyBase.Columns("userID")
            Me.columnuserFirstname = MyBase.Columns("userFirstname")
            Me.columnuserSurname = MyBase.Columns("userSurname")
            Me.columnpersonalNr = MyBase.Columns("personalNr")
            Me.columndeputyID = MyBase.Columns("deputyID")
            Me.columndeputyFirstname = MyBase.Columns("deputyFirstname")
            Me.columndeputySurname = MyBase.Columns("deputySurname")
            Me.columnentryStart = MyBase.Columns("entryStart")
            Me.columnentryEnd = MyBase.Columns("entryEnd")
            Me.columnentryTimeStamp = MyBase.Columns("entryTimeStamp")
            Me.columncaption = MyBase.Columns("caption")
            Me.columnenabled = MyBase.Columns("enabled")
            Me.columncalendarEntryTypeID = MyBase.Columns("calendarEntryTypeID")
            Me.columncalendarEntryType = MyBase.Columns("calendarEntryType")
            Me.columncalendarEntryClassID = MyBase.Columns("calendarEntryClassID")
            Me.columncalendarEntryClass = MyBase.Columns("calendarEntryClass")
            Me.columnbackColor = MyBase.Columns("backColor")
            Me.columnforeColor = MyBase.Columns("foreColor")
            Me.columndayValue = MyBase.Columns("dayValue")
            Me.columnhourValue = MyBase.Columns("hourValue")
            Me.columnisCustom = MyBase.Columns("isCustom")
            Me.columnchargeValue = MyBase.Columns("chargeValue")
            Me.columnvisible = MyBase.Columns("visible")
            Me.columndoExchangeEntry = MyBase.Columns("doExchangeEntry")
            Me.columnfullAssistantRights = MyBase.Columns("fullAssistantRights")
            Me.columnoutOfOfficeEmail = MyBase.Columns("outOfOfficeEmail")
            Me.columnplanMode = MyBase.Columns("planMode")
            Me.columnisAbsence = MyBase.Columns("isAbsence")
            Me.columnmultipleApproval = MyBase.Columns("multipleApproval")
            Me.columncalendarEntryCollisionTypeID = MyBase.Columns("calendarEntryCollisionTypeID")
            Me.columncalendarEntryCollision = MyBase.Columns("calendarEntryCollision")
            Me.columncalendarEntryDayTypeID = MyBase.Columns("calendarEntryDayTypeID")
            Me.columncalendarEntryDayType = MyBase.Columns("calendarEntryDayType")
            Me.columnvisibleInApp = MyBase.Columns("visibleInApp")
            Me.columncalendarEntryDayTimeID = MyBase.Columns("calendarEntryDayTimeID")
            Me.columncalendarEntryDayTime = MyBase.Columns("calendarEntryDayTime")
            Me.columnoverTimeMinutes = MyBase.Columns("overTimeMinutes")
            Me.columnchangerUserID = MyBase.Columns("changerUserID")
            Me.columnchangerFirstname = MyBase.Columns("changerFirstname")
            Me.columnchangerSurname = MyBase.Columns("changerSurname")
            Me.columnchangeDateTime = MyBase.Columns("changeDateTime")
            Me.columncalendarEntryChangeTypeID = MyBase.Columns("calendarEntryChangeTypeID")
            Me.columncalendarEntryChangeType = MyBase.Columns("calendarEntryChangeType")
            Me.columncomment = MyBase.Columns("comment")
            Me.columnrowID = MyBase.Columns("rowID")
            Me.columnorganisationalUnit = MyBase.Columns("organisationalUnit")
            Me.columnyearOverTimeSum = MyBase.Columns("yearOverTimeSum")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columncalendarEntryID = New Global.System.Data.DataColumn("calendarEntryID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncalendarEntryID)
            Me.columnuserID = New Global.System.Data.DataColumn("userID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnuserID)
            Me.columnuserFirstname = New Global.System.Data.DataColumn("userFirstname", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnuserFirstname)
            Me.columnuserSurname = New Global.System.Data.DataColumn("userSurname", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnuserSurname)
            Me.columnpersonalNr = New Global.System.Data.DataColumn("personalNr", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpersonalNr)
            Me.columndeputyID = New Global.System.Data.DataColumn("deputyID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndeputyID)
            Me.columndeputyFirstname = New Global.System.Data.DataColumn("deputyFirstname", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndeputyFirstname)
            Me.columndeputySurname = New Global.System.Data.DataColumn("deputySurname", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndeputySurname)
            Me.columnentryStart = New Global.System.Data.DataColumn("entryStart", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnentryStart)
            Me.columnentryEnd = New Global.System.Data.DataColumn("entryEnd", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnentryEnd)
            Me.columnentryTimeStamp = New Global.System.Data.DataColumn("entryTimeStamp", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnentryTimeStamp)
            Me.columncaption = New Global.System.Data.DataColumn("caption", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncaption)
            Me.columnenabled = New Global.System.Data.DataColumn("enabled", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnenabled)
            Me.columncalendarEntryTypeID = New Global.System.Data.DataColumn("calendarEntryTypeID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncalendarEntryTypeID)
            Me.columncalendarEntryType = New Global.System.Data.DataColumn("calendarEntryType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncalendarEntryType)
            Me.columncalendarEntryClassID = New Global.System.Data.DataColumn("calendarEntryClassID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncalendarEntryClassID)
            Me.columncalendarEntryClass = New Global.System.Data.DataColumn("calendarEntryClass", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncalendarEntryClass)
            Me.columnbackColor = New Global.System.Data.DataColumn("backColor", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbackColor)
            Me.columnforeColor = New Global.System.Data.DataColumn("foreColor", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnforeColor)
            Me.columndayValue = New Global.System.Data.DataColumn("dayValue", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndayValue)
            Me.columnhourValue = New Global.System.Data.DataColumn("hourValue", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnhourValue)
            Me.columnisCustom = New Global.System.Data.DataColumn("isCustom", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnisCustom)
            Me.columnchargeValue = New Global.System.Data.DataColumn("chargeValue", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnchargeValue)
            Me.columnvisible = New Global.System.Data.DataColumn("visible", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnvisible)
            Me.columndoExchangeEntry = New Global.System.Data.DataColumn("doExchangeEntry", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndoExchangeEntry)
            Me.columnfullAssistantRights = New Global.System.Data.DataColumn("fullAssistantRights", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnfullAssistantRights)
            Me.columnoutOfOfficeEmail = New Global.System.Data.DataColumn("outOfOfficeEmail", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnoutOfOfficeEmail)
            Me.columnplanMode = New Global.System.Data.DataColumn("planMode", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnplanMode)
            Me.columnisAbsence = New Global.System.Data.DataColumn("isAbsence", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnisAbsence)
            Me.columnmultipleApproval = New Global.System.Data.DataColumn("multipleApproval", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmultipleApproval)
            Me.columncalendarEntryCollisionTypeID = New Global.System.Data.DataColumn("calendarEntryCollisionTypeID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncalendarEntryCollisionTypeID)
            Me.columncalendarEntryCollision = New Global.System.Data.DataColumn("calendarEntryCollision", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncalendarEntryCollision)
            Me.columncalendarEntryDayTypeID = New Global.System.Data.DataColumn("calendarEntryDayTypeID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncalendarEntryDayTypeID)
            Me.columncalendarEntryDayType = New Global.System.Data.DataColumn("calendarEntryDayType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncalendarEntryDayType)
            Me.columnvisibleInApp = New Global.System.Data.DataColumn("visibleInApp", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnvisibleInApp)
            Me.columncalendarEntryDayTimeID = New Global.System.Data.DataColumn("calendarEntryDayTimeID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncalendarEntryDayTimeID)
            Me.columncalendarEntryDayTime = New Global.System.Data.DataColumn("calendarEntryDayTime", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncalendarEntryDayTime)
            Me.columnoverTimeMinutes = New Global.System.Data.DataColumn("overTimeMinutes", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnoverTimeMinutes)
            Me.columnchangerUserID = New Global.System.Data.DataColumn("changerUserID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnchangerUserID)
            Me.columnchangerFirstname = New Global.System.Data.DataColumn("changerFirstname", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnchangerFirstname)
            Me.columnchangerSurname = New Global.System.Data.DataColumn("changerSurname", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnchangerSurname)
            Me.columnchangeDateTime = New Global.System.Data.DataColumn("changeDateTime", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnchangeDateTime)
            Me.columncalendarEntryChangeTypeID = New Global.System.Data.DataColumn("calendarEntryChangeTypeID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncalendarEntryChangeTypeID)
            Me.columncalendarEntryChangeType = New Global.System.Data.DataColumn("calendarEntryChangeType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncalendarEntryChangeType)
            Me.columncomment = New Global.System.Data.DataColumn("comment", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncomment)
            Me.columnrowID = New Global.System.Data.DataColumn("rowID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnrowID)
            Me.columnorganisationalUnit = New Global.System.Data.DataColumn("organisationalUnit", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnorganisationalUnit)
            Me.columnyearOverTimeSum = New Global.System.Data.DataColumn("yearOverTimeSum", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnyearOverTimeSum)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnrowID}, true))
            Me.columncalendarEntryID.AutoIncrement = true
            Me.columncalendarEntryID.AllowDBNull = false
            Me.columncalendarEntryID.ReadOnly = true
            Me.columnuserID.AllowDBNull = false
            Me.columnuserFirstname.AllowDBNull = false
            Me.columnuserFirstname.MaxLength = 255
            Me.columnuserSurname.AllowDBNull = false
            Me.columnuserSurname.MaxLength = 255
            Me.columnpersonalNr.ReadOnly = true
            Me.columnpersonalNr.MaxLength = 255
            Me.columndeputyFirstname.MaxLength = 255
            Me.columndeputySurname.MaxLength = 255
            Me.columnentryStart.AllowDBNull = false
            Me.columnentryEnd.AllowDBNull = false
            Me.columnentryTimeStamp.AllowDBNull = false
            Me.columncaption.MaxLength = 255
            Me.columncalendarEntryType.MaxLength = 100
            Me.columncalendarEntryClassID.MaxLength = 20
            Me.columncalendarEntryClass.MaxLength = 100
            Me.columncalendarEntryCollisionTypeID.MaxLength = 10
            Me.columncalendarEntryCollision.MaxLength = 20
            Me.columncalendarEntryDayTypeID.MaxLength = 10
            Me.columncalendarEntryDayType.MaxLength = 50
            Me.columncalendarEntryDayTimeID.MaxLength = 10
            Me.columncalendarEntryDayTime.ReadOnly = true
            Me.columncalendarEntryDayTime.MaxLength = 50
            Me.columnchangerUserID.AllowDBNull = false
            Me.columnchangerFirstname.MaxLength = 255
            Me.columnchangerSurname.MaxLength = 255
            Me.columnchangeDateTime.AllowDBNull = false
            Me.columncalendarEntryChangeTypeID.AllowDBNull = false
            Me.columncalendarEntryChangeTypeID.MaxLength = 20
            Me.columncalendarEntryChangeType.ReadOnly = true
            Me.columncalendarEntryChangeType.MaxLength = 50
            Me.columncomment.MaxLength = 1073741823
            Me.columnrowID.AllowDBNull = false
            Me.columnrowID.ReadOnly = true
            Me.columnrowID.Unique = true
            Me.columnorganisationalUnit.ReadOnly = true
            Me.columnorganisationalUnit.MaxLength = 80
            Me.columnyearOverTimeSum.ReadOnly = true
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewGetReportsCalendarEntryRow() As GetReportsCalendarEntryRow
            Return CType(Me.NewRow,GetReportsCalendarEntryRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New GetReportsCalendarEntryRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(GetReportsCalendarEntryRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent GetReportsCalendarEntryRowChanged(Me, New GetReportsCalendarEntryRowChangeEvent(CType(e.Row,GetReportsCalendarEntryRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent GetReportsCalendarEntryRowChanging(Me, New GetReportsCalendarEntryRowChangeEvent(CType(e.Row,GetReportsCalendarEntryRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent GetReportsCalendarEntryRowDeleted(Me, New GetReportsCalendarEntryRowChangeEvent(CType(e.Row,GetReportsCalendarEntryRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent GetReportsCalendarEntryRowDeleting(Me, New GetReportsCalendarEntryRowChangeEvent(CType(e.Row,GetReportsCalendarEntryRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemoveGetReportsCalendarEntryRow(ByVal row As GetReportsCalendarEntryRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As UM4_GetReportsCalendarEntry = New UM4_GetReportsCalendarEntry()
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
            attribute2.FixedValue = "GetReportsCalendarEntryDataTable"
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
    Public Class GetReportsCalendarEntryRow
        Inherits Global.System.Data.DataRow
        
        Private tableGetReportsCalendarEntry As GetReportsCalendarEntryDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableGetReportsCalendarEntry = CType(Me.Table,GetReportsCalendarEntryDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property calendarEntryID() As Long
            Get
                Return CType(Me(Me.tableGetReportsCalendarEntry.calendarEntryIDColumn),Long)
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.calendarEntryIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property userID() As Long
            Get
                Return CType(Me(Me.tableGetReportsCalendarEntry.userIDColumn),Long)
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.userIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property userFirstname() As String
            Get
                Return CType(Me(Me.tableGetReportsCalendarEntry.userFirstnameColumn),String)
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.userFirstnameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property userSurname() As String
            Get
                Return CType(Me(Me.tableGetReportsCalendarEntry.userSurnameColumn),String)
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.userSurnameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property personalNr() As String
            Get
                Try 
                    Return CType(Me(Me.tableGetReportsCalendarEntry.personalNrColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte personalNr in Tabelle GetReportsCalendarEntry ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.personalNrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property deputyID() As Long
            Get
                Try 
                    Return CType(Me(Me.tableGetReportsCalendarEntry.deputyIDColumn),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte deputyID in Tabelle GetReportsCalendarEntry ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.deputyIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property deputyFirstname() As String
            Get
                Try 
                    Return CType(Me(Me.tableGetReportsCalendarEntry.deputyFirstnameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte deputyFirstname in Tabelle GetReportsCalendarEntry ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.deputyFirstnameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property deputySurname() As String
            Get
                Try 
                    Return CType(Me(Me.tableGetReportsCalendarEntry.deputySurnameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte deputySurname in Tabelle GetReportsCalendarEntry ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.deputySurnameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property entryStart() As Date
            Get
                Return CType(Me(Me.tableGetReportsCalendarEntry.entryStartColumn),Date)
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.entryStartColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property entryEnd() As Date
            Get
                Return CType(Me(Me.tableGetReportsCalendarEntry.entryEndColumn),Date)
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.entryEndColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property entryTimeStamp() As Date
            Get
                Return CType(Me(Me.tableGetReportsCalendarEntry.entryTimeStampColumn),Date)
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.entryTimeStampColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property caption() As String
            Get
                Try 
                    Return CType(Me(Me.tableGetReportsCalendarEntry.captionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte caption in Tabelle GetReportsCalendarEntry ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.captionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property enabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableGetReportsCalendarEntry.enabledColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte enabled in Tabelle GetReportsCalendarEntry ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.enabledColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property calendarEntryTypeID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableGetReportsCalendarEntry.calendarEntryTypeIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte calendarEntryTypeID in Tabelle GetReportsCalendarEntry ist DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.calendarEntryTypeIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property calendarEntryType() As String
            Get
                Try 
                    Return CType(Me(Me.tableGetReportsCalendarEntry.calendarEntryTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte calendarEntryType in Tabelle GetReportsCalendarEntry ist DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.calendarEntryTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property calendarEntryClassID() As String
            Get
                Try 
                    Return CType(Me(Me.tableGetReportsCalendarEntry.calendarEntryClassIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte calendarEntryClassID in Tabelle GetReportsCalendarEntry ist D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.calendarEntryClassIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property calendarEntryClass() As String
            Get
                Try 
                    Return CType(Me(Me.tableGetReportsCalendarEntry.calendarEntryClassColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte calendarEntryClass in Tabelle GetReportsCalendarEntry ist DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.calendarEntryClassColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property backColor() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableGetReportsCalendarEntry.backColorColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte backColor in Tabelle GetReportsCalendarEntry ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.backColorColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property foreColor() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableGetReportsCalendarEntry.foreColorColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte foreColor in Tabelle GetReportsCalendarEntry ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.foreColorColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dayValue() As Double
            Get
                Try 
                    Return CType(Me(Me.tableGetReportsCalendarEntry.dayValueColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte dayValue in Tabelle GetReportsCalendarEntry ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.dayValueColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property hourValue() As Double
            Get
                Try 
                    Return CType(Me(Me.tableGetReportsCalendarEntry.hourValueColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte hourValue in Tabelle GetReportsCalendarEntry ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.hourValueColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property isCustom() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableGetReportsCalendarEntry.isCustomColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte isCustom in Tabelle GetReportsCalendarEntry ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.isCustomColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property chargeValue() As Double
            Get
                Try 
                    Return CType(Me(Me.tableGetReportsCalendarEntry.chargeValueColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte chargeValue in Tabelle GetReportsCalendarEntry ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.chargeValueColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property visible() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableGetReportsCalendarEntry.visibleColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte visible in Tabelle GetReportsCalendarEntry ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.visibleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property doExchangeEntry() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableGetReportsCalendarEntry.doExchangeEntryColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte doExchangeEntry in Tabelle GetReportsCalendarEntry ist DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.doExchangeEntryColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property fullAssistantRights() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableGetReportsCalendarEntry.fullAssistantRightsColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte fullAssistantRights in Tabelle GetReportsCalendarEntry ist DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.fullAssistantRightsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property outOfOfficeEmail() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableGetReportsCalendarEntry.outOfOfficeEmailColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte outOfOfficeEmail in Tabelle GetReportsCalendarEntry ist DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.outOfOfficeEmailColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property planMode() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableGetReportsCalendarEntry.planModeColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte planMode in Tabelle GetReportsCalendarEntry ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.planModeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property isAbsence() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableGetReportsCalendarEntry.isAbsenceColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte isAbsence in Tabelle GetReportsCalendarEntry ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.isAbsenceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property multipleApproval() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableGetReportsCalendarEntry.multipleApprovalColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte multipleApproval in Tabelle GetReportsCalendarEntry ist DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.multipleApprovalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property calendarEntryCollisionTypeID() As String
            Get
                Try 
                    Return CType(Me(Me.tableGetReportsCalendarEntry.calendarEntryCollisionTypeIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte calendarEntryCollisionTypeID in Tabelle GetReportsCalendarEnt"& _ 
                            "ry ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.calendarEntryCollisionTypeIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property calendarEntryCollision() As String
            Get
                Try 
                    Return CType(Me(Me.tableGetReportsCalendarEntry.calendarEntryCollisionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte calendarEntryCollision in Tabelle GetReportsCalendarEntry ist "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.calendarEntryCollisionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property calendarEntryDayTypeID() As String
            Get
                Try 
                    Return CType(Me(Me.tableGetReportsCalendarEntry.calendarEntryDayTypeIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte calendarEntryDayTypeID in Tabelle GetReportsCalendarEntry ist "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.calendarEntryDayTypeIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property calendarEntryDayType() As String
            Get
                Try 
                    Return CType(Me(Me.tableGetReportsCalendarEntry.calendarEntryDayTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte calendarEntryDayType in Tabelle GetReportsCalendarEntry ist DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.calendarEntryDayTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property visibleInApp() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableGetReportsCalendarEntry.visibleInAppColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte visibleInApp in Tabelle GetReportsCalendarEntry ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.visibleInAppColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property calendarEntryDayTimeID() As String
            Get
                Try 
                    Return CType(Me(Me.tableGetReportsCalendarEntry.calendarEntryDayTimeIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte calendarEntryDayTimeID in Tabelle GetReportsCalendarEntry ist "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.calendarEntryDayTimeIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property calendarEntryDayTime() As String
            Get
                Try 
                    Return CType(Me(Me.tableGetReportsCalendarEntry.calendarEntryDayTimeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte calendarEntryDayTime in Tabelle GetReportsCalendarEntry ist DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.calendarEntryDayTimeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property overTimeMinutes() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableGetReportsCalendarEntry.overTimeMinutesColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte overTimeMinutes in Tabelle GetReportsCalendarEntry ist DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.overTimeMinutesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property changerUserID() As Long
            Get
                Return CType(Me(Me.tableGetReportsCalendarEntry.changerUserIDColumn),Long)
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.changerUserIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property changerFirstname() As String
            Get
                Try 
                    Return CType(Me(Me.tableGetReportsCalendarEntry.changerFirstnameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte changerFirstname in Tabelle GetReportsCalendarEntry ist DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.changerFirstnameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property changerSurname() As String
            Get
                Try 
                    Return CType(Me(Me.tableGetReportsCalendarEntry.changerSurnameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte changerSurname in Tabelle GetReportsCalendarEntry ist DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.changerSurnameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property changeDateTime() As Date
            Get
                Return CType(Me(Me.tableGetReportsCalendarEntry.changeDateTimeColumn),Date)
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.changeDateTimeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property calendarEntryChangeTypeID() As String
            Get
                Return CType(Me(Me.tableGetReportsCalendarEntry.calendarEntryChangeTypeIDColumn),String)
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.calendarEntryChangeTypeIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property calendarEntryChangeType() As String
            Get
                Try 
                    Return CType(Me(Me.tableGetReportsCalendarEntry.calendarEntryChangeTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte calendarEntryChangeType in Tabelle GetReportsCalendarEntry is"& _ 
                            "t DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.calendarEntryChangeTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property comment() As String
            Get
                Try 
                    Return CType(Me(Me.tableGetReportsCalendarEntry.commentColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte comment in Tabelle GetReportsCalendarEntry ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.commentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property rowID() As Long
            Get
                Return CType(Me(Me.tableGetReportsCalendarEntry.rowIDColumn),Long)
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.rowIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property organisationalUnit() As String
            Get
                Try 
                    Return CType(Me(Me.tableGetReportsCalendarEntry.organisationalUnitColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte organisationalUnit in Tabelle GetReportsCalendarEntry ist DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.organisationalUnitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property yearOverTimeSum() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableGetReportsCalendarEntry.yearOverTimeSumColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte yearOverTimeSum in Tabelle GetReportsCalendarEntry ist DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tableGetReportsCalendarEntry.yearOverTimeSumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IspersonalNrNull() As Boolean
            Return Me.IsNull(Me.tableGetReportsCalendarEntry.personalNrColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetpersonalNrNull()
            Me(Me.tableGetReportsCalendarEntry.personalNrColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdeputyIDNull() As Boolean
            Return Me.IsNull(Me.tableGetReportsCalendarEntry.deputyIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdeputyIDNull()
            Me(Me.tableGetReportsCalendarEntry.deputyIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdeputyFirstnameNull() As Boolean
            Return Me.IsNull(Me.tableGetReportsCalendarEntry.deputyFirstnameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdeputyFirstnameNull()
            Me(Me.tableGetReportsCalendarEntry.deputyFirstnameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdeputySurnameNull() As Boolean
            Return Me.IsNull(Me.tableGetReportsCalendarEntry.deputySurnameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdeputySurnameNull()
            Me(Me.tableGetReportsCalendarEntry.deputySurnameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IscaptionNull() As Boolean
            Return Me.IsNull(Me.tableGetReportsCalendarEntry.captionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetcaptionNull()
            Me(Me.tableGetReportsCalendarEntry.captionColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsenabledNull() As Boolean
            Return Me.IsNull(Me.tableGetReportsCalendarEntry.enabledColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetenabledNull()
            Me(Me.tableGetReportsCalendarEntry.enabledColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IscalendarEntryTypeIDNull() As Boolean
            Return Me.IsNull(Me.tableGetReportsCalendarEntry.calendarEntryTypeIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetcalendarEntryTypeIDNull()
            Me(Me.tableGetReportsCalendarEntry.calendarEntryTypeIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IscalendarEntryTypeNull() As Boolean
            Return Me.IsNull(Me.tableGetReportsCalendarEntry.calendarEntryTypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetcalendarEntryTypeNull()
            Me(Me.tableGetReportsCalendarEntry.calendarEntryTypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IscalendarEntryClassIDNull() As Boolean
            Return Me.IsNull(Me.tableGetReportsCalendarEntry.calendarEntryClassIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetcalendarEntryClassIDNull()
            Me(Me.tableGetReportsCalendarEntry.calendarEntryClassIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IscalendarEntryClassNull() As Boolean
            Return Me.IsNull(Me.tableGetReportsCalendarEntry.calendarEntryClassColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetcalendarEntryClassNull()
            Me(Me.tableGetReportsCalendarEntry.calendarEntryClassColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbackColorNull() As Boolean
            Return Me.IsNull(Me.tableGetReportsCalendarEntry.backColorColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbackColorNull()
            Me(Me.tableGetReportsCalendarEntry.backColorColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsforeColorNull() As Boolean
            Return Me.IsNull(Me.tableGetReportsCalendarEntry.foreColorColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetforeColorNull()
            Me(Me.tableGetReportsCalendarEntry.foreColorColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdayValueNull() As Boolean
            Return Me.IsNull(Me.tableGetReportsCalendarEntry.dayValueColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdayValueNull()
            Me(Me.tableGetReportsCalendarEntry.dayValueColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IshourValueNull() As Boolean
            Return Me.IsNull(Me.tableGetReportsCalendarEntry.hourValueColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SethourValueNull()
            Me(Me.tableGetReportsCalendarEntry.hourValueColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsisCustomNull() As Boolean
            Return Me.IsNull(Me.tableGetReportsCalendarEntry.isCustomColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetisCustomNull()
            Me(Me.tableGetReportsCalendarEntry.isCustomColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IschargeValueNull() As Boolean
            Return Me.IsNull(Me.tableGetReportsCalendarEntry.chargeValueColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetchargeValueNull()
            Me(Me.tableGetReportsCalendarEntry.chargeValueColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsvisibleNull() As Boolean
            Return Me.IsNull(Me.tableGetReportsCalendarEntry.visibleColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetvisibleNull()
            Me(Me.tableGetReportsCalendarEntry.visibleColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdoExchangeEntryNull() As Boolean
            Return Me.IsNull(Me.tableGetReportsCalendarEntry.doExchangeEntryColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdoExchangeEntryNull()
            Me(Me.tableGetReportsCalendarEntry.doExchangeEntryColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsfullAssistantRightsNull() As Boolean
            Return Me.IsNull(Me.tableGetReportsCalendarEntry.fullAssistantRightsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetfullAssistantRightsNull()
            Me(Me.tableGetReportsCalendarEntry.fullAssistantRightsColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsoutOfOfficeEmailNull() As Boolean
            Return Me.IsNull(Me.tableGetReportsCalendarEntry.outOfOfficeEmailColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetoutOfOfficeEmailNull()
            Me(Me.tableGetReportsCalendarEntry.outOfOfficeEmailColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsplanModeNull() As Boolean
            Return Me.IsNull(Me.tableGetReportsCalendarEntry.planModeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetplanModeNull()
            Me(Me.tableGetReportsCalendarEntry.planModeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsisAbsenceNull() As Boolean
            Return Me.IsNull(Me.tableGetReportsCalendarEntry.isAbsenceColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetisAbsenceNull()
            Me(Me.tableGetReportsCalendarEntry.isAbsenceColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsmultipleApprovalNull() As Boolean
            Return Me.IsNull(Me.tableGetReportsCalendarEntry.multipleApprovalColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetmultipleApprovalNull()
            Me(Me.tableGetReportsCalendarEntry.multipleApprovalColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IscalendarEntryCollisionTypeIDNull() As Boolean
            Return Me.IsNull(Me.tableGetReportsCalendarEntry.calendarEntryCollisionTypeIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetcalendarEntryCollisionTypeIDNull()
            Me(Me.tableGetReportsCalendarEntry.calendarEntryCollisionTypeIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IscalendarEntryCollisionNull() As Boolean
            Return Me.IsNull(Me.tableGetReportsCalendarEntry.calendarEntryCollisionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetcalendarEntryCollisionNull()
            Me(Me.tableGetReportsCalendarEntry.calendarEntryCollisionColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IscalendarEntryDayTypeIDNull() As Boolean
            Return Me.IsNull(Me.tableGetReportsCalendarEntry.calendarEntryDayTypeIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetcalendarEntryDayTypeIDNull()
            Me(Me.tableGetReportsCalendarEntry.calendarEntryDayTypeIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IscalendarEntryDayTypeNull() As Boolean
            Return Me.IsNull(Me.tableGetReportsCalendarEntry.calendarEntryDayTypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetcalendarEntryDayTypeNull()
            Me(Me.tableGetReportsCalendarEntry.calendarEntryDayTypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsvisibleInAppNull() As Boolean
            Return Me.IsNull(Me.tableGetReportsCalendarEntry.visibleInAppColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetvisibleInAppNull()
            Me(Me.tableGetReportsCalendarEntry.visibleInAppColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IscalendarEntryDayTimeIDNull() As Boolean
            Return Me.IsNull(Me.tableGetReportsCalendarEntry.calendarEntryDayTimeIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetcalendarEntryDayTimeIDNull()
            Me(Me.tableGetReportsCalendarEntry.calendarEntryDayTimeIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IscalendarEntryDayTimeNull() As Boolean
            Return Me.IsNull(Me.tableGetReportsCalendarEntry.calendarEntryDayTimeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetcalendarEntryDayTimeNull()
            Me(Me.tableGetReportsCalendarEntry.calendarEntryDayTimeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsoverTimeMinutesNull() As Boolean
            Return Me.IsNull(Me.tableGetReportsCalendarEntry.overTimeMinutesColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetoverTimeMinutesNull()
            Me(Me.tableGetReportsCalendarEntry.overTimeMinutesColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IschangerFirstnameNull() As Boolean
            Return Me.IsNull(Me.tableGetReportsCalendarEntry.changerFirstnameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetchangerFirstnameNull()
            Me(Me.tableGetReportsCalendarEntry.changerFirstnameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IschangerSurnameNull() As Boolean
            Return Me.IsNull(Me.tableGetReportsCalendarEntry.changerSurnameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetchangerSurnameNull()
            Me(Me.tableGetReportsCalendarEntry.changerSurnameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IscalendarEntryChangeTypeNull() As Boolean
            Return Me.IsNull(Me.tableGetReportsCalendarEntry.calendarEntryChangeTypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetcalendarEntryChangeTypeNull()
            Me(Me.tableGetReportsCalendarEntry.calendarEntryChangeTypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IscommentNull() As Boolean
            Return Me.IsNull(Me.tableGetReportsCalendarEntry.commentColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetcommentNull()
            Me(Me.tableGetReportsCalendarEntry.commentColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsorganisationalUnitNull() As Boolean
            Return Me.IsNull(Me.tableGetReportsCalendarEntry.organisationalUnitColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetorganisationalUnitNull()
            Me(Me.tableGetReportsCalendarEntry.organisationalUnitColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsyearOverTimeSumNull() As Boolean
            Return Me.IsNull(Me.tableGetReportsCalendarEntry.yearOverTimeSumColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetyearOverTimeSumNull()
            Me(Me.tableGetReportsCalendarEntry.yearOverTimeSumColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Class GetReportsCalendarEntryRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As GetReportsCalendarEntryRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New(ByVal row As GetReportsCalendarEntryRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Row() As GetReportsCalendarEntryRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
End Class
