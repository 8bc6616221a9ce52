/*
 * Holds spreadsheet export layout settings as a DataSet with one table, Format, whose 32 columns
 * give font size, font name, bold, italic, text colour and background colour for five sheet areas,
 * plus an image flag and a column width. Xls owns the FormatDataTable and caches it in
 * tableFormat. FormatDataTable caches each DataColumn in a field, and each FormatRow reads and
 * writes through those cached columns. Every path that builds or rebuilds the schema
 * (construction, deserialization, XML reading, cloning, table removal) ends in InitVars, so the
 * cached references point at the live table and columns.
 */
namespace IxtaVik.Defs {
    using System;
    using System.Data;
    using System.Xml.Serialization;

    /// <summary>
    ///Represents a strongly typed in-memory cache of data.
    ///</summary>
    [global::System.Serializable()]
    [global::System.ComponentModel.DesignerCategoryAttribute("code")]
    [global::System.ComponentModel.ToolboxItem(true)]
    [global::System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema")]
    [global::System.Xml.Serialization.XmlRootAttribute("Xls")]
    [global::System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")]
    public class Xls : DataSet {
        /// <summary>
        /// Cached reference to the table named Format in base.Tables, set by InitClass or re-read
        /// by InitVars. It is null whenever no such table is present, for example after Reset, and
        /// the Format property then returns null.
        /// </summary>
        private FormatDataTable tableFormat;
        
        /// <summary>
        /// Backing store for the SchemaSerializationMode override. It starts as IncludeSchema and
        /// InitClass assigns the same value again, so a new instance writes its schema inline with
        /// its data unless a caller changes the mode.
        /// </summary>
        private global::System.Data.SchemaSerializationMode _schemaSerializationMode = global::System.Data.SchemaSerializationMode.IncludeSchema;
        
        /// <summary>
        /// Builds a fresh instance with an empty Format table. InitClass creates the table and its
        /// columns between BeginInit and EndInit. Only then is SchemaChanged attached to the table
        /// and relation collections, so adding Format during construction never reaches the
        /// handler. One handler instance serves both collections and reacts only to removals.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public Xls() {
            this.BeginInit();
            this.InitClass();
            System.ComponentModel.CollectionChangeEventHandler schemaChangedHandler = new System.ComponentModel.CollectionChangeEventHandler(this.SchemaChanged);
            base.Tables.CollectionChanged += schemaChangedHandler;
            base.Relations.CollectionChanged += schemaChangedHandler;
            this.EndInit();
        }
        
        /// <summary>
        /// Restores an instance from runtime serialization. The base is told not to build the
        /// schema itself, so this constructor picks the path. Binary data already holds a typed
        /// table whose own serialization constructor bound its columns, so only the dataset field
        /// is re-bound with InitVars(false). Otherwise the schema text stored under "XmlSchema"
        /// drives reconstruction, and GetSerializationData then loads the rows. In every branch
        /// SchemaChanged is attached last, after the tables exist.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected Xls(global::System.Runtime.Serialization.SerializationInfo info, global::System.Runtime.Serialization.StreamingContext context) : 
                base(info, context, false) {
            // The binary branch returns early, so the schema string, GetSerializationData and the
            // later handler setup below run only for XML-based data.
            if ((this.IsBinarySerialized(info, context) == true)) {
                this.InitVars(false);
                System.ComponentModel.CollectionChangeEventHandler schemaChangedHandler1 = new System.ComponentModel.CollectionChangeEventHandler(this.SchemaChanged);
                this.Tables.CollectionChanged += schemaChangedHandler1;
                this.Relations.CollectionChanged += schemaChangedHandler1;
                return;
            }
            string strSchema = ((string)(info.GetValue("XmlSchema", typeof(string))));
            // With an inline schema, the schema is first read into a plain DataSet. Its Format
            // table is replaced by a FormatDataTable that copies only table-level settings, and
            // Merge with MissingSchemaAction.Add then supplies that table's columns and adds any
            // other tables. A schema with no Format table still merges, but tableFormat stays null
            // after InitVars.
            if ((this.DetermineSchemaSerializationMode(info, context) == global::System.Data.SchemaSerializationMode.IncludeSchema)) {
                DataSet ds = new DataSet();
                ds.ReadXmlSchema(new System.Xml.XmlTextReader(new System.IO.StringReader(strSchema)));
                if ((ds.Tables["Format"] != null)) {
                    base.Tables.Add(new FormatDataTable(ds.Tables["Format"]));
                }
                // Dataset-level settings are copied from the plain DataSet before merging, so the
                // result keeps the name, prefix, namespace, locale, case rule and constraint
                // setting written in the schema rather than this instance's own values.
                this.DataSetName = ds.DataSetName;
                this.Prefix = ds.Prefix;
                this.Namespace = ds.Namespace;
                this.Locale = ds.Locale;
                this.CaseSensitive = ds.CaseSensitive;
                this.EnforceConstraints = ds.EnforceConstraints;
                this.Merge(ds, false, System.Data.MissingSchemaAction.Add);
                this.InitVars();
            }
            else {
                // With the schema excluded, the schema text is applied straight to this instance
                // instead of going through a plain DataSet and Merge.
                this.ReadXmlSchema(new System.Xml.XmlTextReader(new System.IO.StringReader(strSchema)));
            }
            // Row data is read only after the schema is in place, because the values must land in
            // columns that already exist.
            this.GetSerializationData(info, context);
            System.ComponentModel.CollectionChangeEventHandler schemaChangedHandler = new System.ComponentModel.CollectionChangeEventHandler(this.SchemaChanged);
            base.Tables.CollectionChanged += schemaChangedHandler;
            this.Relations.CollectionChanged += schemaChangedHandler;
        }

        /// <summary>
        /// Typed access to the settings table. It returns the cached field rather than looking the
        /// table up, so it reflects the last InitClass or InitVars call. It is hidden from the
        /// property browser, and the designer persists its contents rather than the reference.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.ComponentModel.Browsable(false)]
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Content)]
        public FormatDataTable Format {
            get {
                return this.tableFormat;
            }
        }
        
        /// <summary>
        /// The mode lives in a field of this class, which is why Clone copies it by hand. When an
        /// instance is serialized this mode decides whether the schema is written with the data.
        /// The serialization constructor and ReadXmlSerializable later choose their branch from the
        /// mode recorded in the incoming data.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Visible)]
        [global::System.ComponentModel.Browsable(true)]
        public override SchemaSerializationMode SchemaSerializationMode {
            get {
                return this._schemaSerializationMode;
            }
            set {
                this._schemaSerializationMode = value;
            }
        }
        
        /// <summary>
        /// Re-declared only to hide the collection from designer serialization. It returns the same
        /// base collection, so tables removed through it still raise the removal event that
        /// SchemaChanged listens for.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public new DataTableCollection Tables {
            get {
                return base.Tables;
            }
        }
        
        /// <summary>
        /// Hidden from designer serialization like Tables and returns the base relation collection.
        /// InitClass defines no relations, so it stays empty unless a caller adds some.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public new DataRelationCollection Relations {
            get {
                return base.Relations;
            }
        }
        
        /// <summary>
        /// Called by the base DataSet when it needs the typed schema built on an existing instance.
        /// It runs the same InitClass as the public constructor inside BeginInit and EndInit, but
        /// does not attach SchemaChanged.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected override void InitializeDerivedDataSet() {
            this.BeginInit();
            this.InitClass();
            this.EndInit();
        }
        
        /// <summary>
        /// The base Clone copies the schema but not this class's cached fields. InitVars therefore
        /// re-reads tableFormat and its column fields from the clone's own Tables; without it the
        /// clone's typed accessors would not reach its own columns. Rows are not copied. The
        /// serialization mode is copied explicitly because a new instance starts at IncludeSchema.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public override DataSet Clone() {
            Xls cln = ((Xls)(base.Clone()));
            cln.InitVars();
            cln.SchemaSerializationMode = this.SchemaSerializationMode;
            return cln;
        }
        
        /// <summary>
        /// Returning false keeps the designer from writing the Tables collection into code, because
        /// InitClass recreates the Format table on every construction.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected override bool ShouldSerializeTables() {
            return false;
        }
        
        /// <summary>
        /// Same reason as ShouldSerializeTables: the relation collection is never written out by
        /// the designer.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected override bool ShouldSerializeRelations() {
            return false;
        }
        
        /// <summary>
        /// Reads an instance from XML through the XmlSerializer path. When the incoming data
        /// carries an inline schema, Reset clears every table and relation, the whole document is
        /// read into a plain DataSet, and the wrap, copy and merge sequence rebuilds a typed Format
        /// table with the document's columns and rows. Otherwise the XML is read straight into the
        /// existing schema. Both branches end in InitVars so the typed accessors bind to whatever
        /// tables now exist.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected override void ReadXmlSerializable(System.Xml.XmlReader reader) {
            if ((this.DetermineSchemaSerializationMode(reader) == global::System.Data.SchemaSerializationMode.IncludeSchema)) {
                this.Reset();
                DataSet ds = new DataSet();
                ds.ReadXml(reader);
                // Only a table named exactly Format is wrapped in the typed class. When the
                // document lacks it, Merge still adds the other tables as plain tables and
                // tableFormat ends up null.
                if ((ds.Tables["Format"] != null)) {
                    base.Tables.Add(new FormatDataTable(ds.Tables["Format"]));
                }
                this.DataSetName = ds.DataSetName;
                this.Prefix = ds.Prefix;
                this.Namespace = ds.Namespace;
                this.Locale = ds.Locale;
                this.CaseSensitive = ds.CaseSensitive;
                this.EnforceConstraints = ds.EnforceConstraints;
                this.Merge(ds, false, System.Data.MissingSchemaAction.Add);
                this.InitVars();
            }
            else {
                this.ReadXml(reader);
                this.InitVars();
            }
        }

        /// <summary>
        /// Produces this instance's schema as an XmlSchema object by writing it to a memory stream
        /// and parsing it back. Both schema provider methods call it on a throwaway instance to
        /// publish the dataset's shape.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected override System.Xml.Schema.XmlSchema GetSchemaSerializable() {
            System.IO.MemoryStream stream = new System.IO.MemoryStream();
            this.WriteXmlSchema(new System.Xml.XmlTextWriter(stream, null));
            // Rewinds to the start; without it the reader would begin at the end of what was just
            // written and find no schema to parse.
            stream.Position = 0;
            return System.Xml.Schema.XmlSchema.Read(new System.Xml.XmlTextReader(stream), null);
        }
        
        /// <summary>
        /// Shorthand that re-binds both the dataset field and the table's column fields. It is used
        /// wherever the Format table may be a new object whose column fields have not yet been
        /// bound.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        internal void InitVars() {
            this.InitVars(true);
        }
        
        /// <summary>
        /// Re-reads the table named Format from base.Tables. The cast requires that any table with
        /// that name be a FormatDataTable. With initTable false the column fields are left alone,
        /// which the binary deserialization path relies on because the table's own constructor
        /// already bound them. With no Format table the column step is skipped and tableFormat
        /// stays null.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        internal void InitVars(bool initTable) {
            this.tableFormat = ((FormatDataTable)(base.Tables["Format"]));
            if ((initTable == true)) {
                if ((this.tableFormat != null)) {
                    this.tableFormat.InitVars();
                }
            }
        }
        
        /// <summary>
        /// Defines the schema of a new instance: dataset name Xls, constraints enforced, inline
        /// schema serialization, and one new FormatDataTable added to base.Tables. The field is
        /// assigned before the table is added, so tableFormat never has to be looked up here.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void InitClass() {
            this.DataSetName = "Xls";
            this.Prefix = "";
            this.EnforceConstraints = true;
            this.SchemaSerializationMode = global::System.Data.SchemaSerializationMode.IncludeSchema;
            this.tableFormat = new FormatDataTable();
            base.Tables.Add(this.tableFormat);
        }

        /// <summary>
        /// Keeps the designer from writing out the Format property, since InitClass recreates the
        /// table on each construction.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private bool ShouldSerializeFormat() {
            return false;
        }
        
        /// <summary>
        /// Attached to both the table and relation collections. On any removal it re-runs InitVars,
        /// so tableFormat and the column fields are re-read and a removed Format table is no longer
        /// handed out. Adds and refreshes are ignored, so adding a replacement table does not
        /// update tableFormat by itself.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void SchemaChanged(object sender, System.ComponentModel.CollectionChangeEventArgs e) {
            if ((e.Action == System.ComponentModel.CollectionChangeAction.Remove)) {
                this.InitVars();
            }
        }
        
        /// <summary>
        /// Schema provider named by the XmlSchemaProvider attribute. It builds a throwaway
        /// instance, adds that instance's full schema to the caller's schema set, and returns a
        /// complex type with a single wildcard for elements in the dataset's namespace. The actual
        /// structure is therefore described by the added schema rather than by the returned type.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public static global::System.Xml.Schema.XmlSchemaComplexType GetTypedDataSetSchema(global::System.Xml.Schema.XmlSchemaSet xs) {
            Xls ds = new Xls();
            global::System.Xml.Schema.XmlSchemaComplexType type = new global::System.Xml.Schema.XmlSchemaComplexType();
            global::System.Xml.Schema.XmlSchemaSequence sequence = new global::System.Xml.Schema.XmlSchemaSequence();
            xs.Add(ds.GetSchemaSerializable());
            global::System.Xml.Schema.XmlSchemaAny any = new global::System.Xml.Schema.XmlSchemaAny();
            any.Namespace = ds.Namespace;
            sequence.Items.Add(any);
            type.Particle = sequence;
            return type;
        }
        
        /// <summary>
        ///Represents the strongly named DataTable class.
        ///</summary>
        [global::System.Serializable()]
        [global::System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")]
        public class FormatDataTable : DataTable, System.Collections.IEnumerable {
            
            /// <summary>
            /// One cached DataColumn per setting, created by InitClass and re-bound by name in
            /// InitVars. FormatRow reads and writes values only through these fields, so each one
            /// must refer to the column of the same name in Columns; otherwise the row accessors
            /// target the wrong column or fail.
            /// </summary>
            private DataColumn columnTitleFontSize;
            
            private DataColumn columnTitleFontName;
            
            private DataColumn columnTitleBold;
            
            private DataColumn columnTitleItalic;
            
            private DataColumn columnTitleColor;
            
            private DataColumn columnTitleBackgroundColor;
            
            private DataColumn columnCommentsFontSize;
            
            private DataColumn columnCommentsFontName;
            
            private DataColumn columnCommentsBold;
            
            private DataColumn columnCommentsItalic;
            
            private DataColumn columnCommentsColor;
            
            private DataColumn columnCommentsBackgroundColor;
            
            private DataColumn columnGridHeaderFontSize;
            
            private DataColumn columnGridHeaderFontName;
            
            private DataColumn columnGridHeaderBold;
            
            private DataColumn columnGridHeaderItalic;
            
            private DataColumn columnGridHeaderColor;
            
            private DataColumn columnGridHeaderBackgroundColor;
            
            private DataColumn columnGridDetailFontSize;
            
            private DataColumn columnGridDetailFontName;
            
            private DataColumn columnGridDetailBold;
            
            private DataColumn columnGridDetailItalic;
            
            private DataColumn columnGridDetailColor;
            
            private DataColumn columnGridDetailBackgroundColor;
            
            private DataColumn columnFootnoteFontSize;
            
            private DataColumn columnFootnoteFontName;
            
            private DataColumn columnFootnoteBold;
            
            private DataColumn columnFootnoteItalic;
            
            private DataColumn columnFootnoteColor;
            
            private DataColumn columnFootnoteBackgroundColor;
            
            /// <summary>
            /// The two settings not tied to a sheet area: a bool image flag and a decimal width.
            /// Like the other columns they get no default, so a new row holds DBNull in both.
            /// </summary>
            private DataColumn columnEmbedImages;
            
            private DataColumn columnColumnWidthPixels;
            
            /// <summary>
            /// Creates the table with all 32 columns and no rows. The name Format is the key
            /// InitVars, SchemaChanged's re-read and both XML readers use to find the table.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public FormatDataTable() {
                this.TableName = "Format";
                this.BeginInit();
                this.InitClass();
                this.EndInit();
            }

            /// <summary>
            /// Wraps an untyped table read from a schema and copies only table-level settings, not
            /// columns or rows; Merge supplies those afterwards. Case sensitivity, locale and
            /// namespace are copied only where the source differs from its own DataSet, so a table
            /// that simply followed its DataSet keeps following the one it joins. Prefix and
            /// minimum capacity are always copied. The source must belong to a DataSet, because
            /// table.DataSet is dereferenced.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            internal FormatDataTable(DataTable table) {
                this.TableName = table.TableName;
                if ((table.CaseSensitive != table.DataSet.CaseSensitive)) {
                    this.CaseSensitive = table.CaseSensitive;
                }
                // Locales are compared by their string names, so two separate culture objects for
                // the same culture count as equal and no locale is copied.
                if ((table.Locale.ToString() != table.DataSet.Locale.ToString())) {
                    this.Locale = table.Locale;
                }
                if ((table.Namespace != table.DataSet.Namespace)) {
                    this.Namespace = table.Namespace;
                }
                this.Prefix = table.Prefix;
                this.MinimumCapacity = table.MinimumCapacity;
            }
            
            /// <summary>
            /// Restores a table from runtime serialization. The base rebuilds columns and rows, and
            /// InitVars then binds the column fields to those restored columns, which is why the
            /// dataset's binary path can skip that step.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            protected FormatDataTable(global::System.Runtime.Serialization.SerializationInfo info, global::System.Runtime.Serialization.StreamingContext context) : 
                    base(info, context) {
                this.InitVars();
            }

            /// <summary>
            /// Each column accessor returns its cached field. The fields are null until InitClass
            /// or InitVars runs, and after InitVars any column missing from Columns stays null.
            /// FormatRow uses these accessors for every read, write and null test.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public DataColumn TitleFontSizeColumn {
                get {
                    return this.columnTitleFontSize;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public DataColumn TitleFontNameColumn {
                get {
                    return this.columnTitleFontName;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public DataColumn TitleBoldColumn {
                get {
                    return this.columnTitleBold;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public DataColumn TitleItalicColumn {
                get {
                    return this.columnTitleItalic;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public DataColumn TitleColorColumn {
                get {
                    return this.columnTitleColor;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public DataColumn TitleBackgroundColorColumn {
                get {
                    return this.columnTitleBackgroundColor;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public DataColumn CommentsFontSizeColumn {
                get {
                    return this.columnCommentsFontSize;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public DataColumn CommentsFontNameColumn {
                get {
                    return this.columnCommentsFontName;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public DataColumn CommentsBoldColumn {
                get {
                    return this.columnCommentsBold;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public DataColumn CommentsItalicColumn {
                get {
                    return this.columnCommentsItalic;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public DataColumn CommentsColorColumn {
                get {
                    return this.columnCommentsColor;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public DataColumn CommentsBackgroundColorColumn {
                get {
                    return this.columnCommentsBackgroundColor;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public DataColumn GridHeaderFontSizeColumn {
                get {
                    return this.columnGridHeaderFontSize;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public DataColumn GridHeaderFontNameColumn {
                get {
                    return this.columnGridHeaderFontName;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public DataColumn GridHeaderBoldColumn {
                get {
                    return this.columnGridHeaderBold;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public DataColumn GridHeaderItalicColumn {
                get {
                    return this.columnGridHeaderItalic;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public DataColumn GridHeaderColorColumn {
                get {
                    return this.columnGridHeaderColor;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public DataColumn GridHeaderBackgroundColorColumn {
                get {
                    return this.columnGridHeaderBackgroundColor;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public DataColumn GridDetailFontSizeColumn {
                get {
                    return this.columnGridDetailFontSize;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public DataColumn GridDetailFontNameColumn {
                get {
                    return this.columnGridDetailFontName;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public DataColumn GridDetailBoldColumn {
                get {
                    return this.columnGridDetailBold;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public DataColumn GridDetailItalicColumn {
                get {
                    return this.columnGridDetailItalic;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public DataColumn GridDetailColorColumn {
                get {
                    return this.columnGridDetailColor;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public DataColumn GridDetailBackgroundColorColumn {
                get {
                    return this.columnGridDetailBackgroundColor;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public DataColumn FootnoteFontSizeColumn {
                get {
                    return this.columnFootnoteFontSize;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public DataColumn FootnoteFontNameColumn {
                get {
                    return this.columnFootnoteFontName;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public DataColumn FootnoteBoldColumn {
                get {
                    return this.columnFootnoteBold;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public DataColumn FootnoteItalicColumn {
                get {
                    return this.columnFootnoteItalic;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public DataColumn FootnoteColorColumn {
                get {
                    return this.columnFootnoteColor;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public DataColumn FootnoteBackgroundColorColumn {
                get {
                    return this.columnFootnoteBackgroundColor;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public DataColumn EmbedImagesColumn {
                get {
                    return this.columnEmbedImages;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public DataColumn ColumnWidthPixelsColumn {
                get {
                    return this.columnColumnWidthPixels;
                }
            }
            
            /// <summary>
            /// Reports Rows.Count directly, so rows marked deleted but not yet accepted are still
            /// counted.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            [global::System.ComponentModel.Browsable(false)]
            public int Count {
                get {
                    return this.Rows.Count;
                }
            }
            
            /// <summary>
            /// Typed indexer over Rows. The cast holds because NewRowFromBuilder makes every row a
            /// FormatRow. An index outside 0 to Count minus 1 throws from the row collection; with
            /// one row, this[0] returns it and this[1] throws.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public FormatRow this[int index] {
                get {
                    return ((FormatRow)(this.Rows[index]));
                }
            }
            
            /// <summary>
            /// Typed events raised by OnRowChanging, OnRowChanged, OnRowDeleting and OnRowDeleted
            /// after the matching base events. They carry the row already cast to FormatRow and the
            /// same DataRowAction.
            /// </summary>
            public event FormatRowChangeEventHandler FormatRowChanging;
            
            public event FormatRowChangeEventHandler FormatRowChanged;
            
            public event FormatRowChangeEventHandler FormatRowDeleting;
            
            public event FormatRowChangeEventHandler FormatRowDeleted;
            
            /// <summary>
            /// Adds a row built by NewFormatRow. The row collection rejects a row that already
            /// belongs to a table or that was created by another table.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void AddFormatRow(FormatRow row) {
                this.Rows.Add(row);
            }
            
            /// <summary>
            /// Builds and adds a complete row in one call. Values go into ItemArray by position, so
            /// the array below must keep the exact column order of InitClass: index 0 is
            /// TitleFontSize, 5 TitleBackgroundColor, 6 CommentsFontSize, 30 EmbedImages and 31
            /// ColumnWidthPixels. Reordering columns without reordering this array puts values in
            /// the wrong columns or fails conversion, for example when a font name lands in a
            /// decimal column. Nothing checks for existing rows, so repeated calls add more rows.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public FormatRow AddFormatRow(decimal TitleFontSize, string TitleFontName, bool TitleBold, bool TitleItalic, string TitleColor, string TitleBackgroundColor, decimal CommentsFontSize, string CommentsFontName, bool CommentsBold, bool CommentsItalic, string CommentsColor, string CommentsBackgroundColor, decimal GridHeaderFontSize, string GridHeaderFontName, bool GridHeaderBold, bool GridHeaderItalic, string GridHeaderColor, string GridHeaderBackgroundColor, decimal GridDetailFontSize, string GridDetailFontName, bool GridDetailBold, bool GridDetailItalic, string GridDetailColor, string GridDetailBackgroundColor, decimal FootnoteFontSize, string FootnoteFontName, bool FootnoteBold, bool FootnoteItalic, string FootnoteColor, string FootnoteBackgroundColor, bool EmbedImages, decimal ColumnWidthPixels) {
                FormatRow rowFormatRow = ((FormatRow)(this.NewRow()));
                // Assigning ItemArray converts and stores all 32 values on the still-detached row.
                // The row joins the table only in Rows.Add after it, which raises the change
                // events with action Add.
                rowFormatRow.ItemArray = new object[] {
                        TitleFontSize,
                        TitleFontName,
                        TitleBold,
                        TitleItalic,
                        TitleColor,
                        TitleBackgroundColor,
                        CommentsFontSize,
                        CommentsFontName,
                        CommentsBold,
                        CommentsItalic,
                        CommentsColor,
                        CommentsBackgroundColor,
                        GridHeaderFontSize,
                        GridHeaderFontName,
                        GridHeaderBold,
                        GridHeaderItalic,
                        GridHeaderColor,
                        GridHeaderBackgroundColor,
                        GridDetailFontSize,
                        GridDetailFontName,
                        GridDetailBold,
                        GridDetailItalic,
                        GridDetailColor,
                        GridDetailBackgroundColor,
                        FootnoteFontSize,
                        FootnoteFontName,
                        FootnoteBold,
                        FootnoteItalic,
                        FootnoteColor,
                        FootnoteBackgroundColor,
                        EmbedImages,
                        ColumnWidthPixels};
                this.Rows.Add(rowFormatRow);
                return rowFormatRow;
            }
            
            /// <summary>
            /// Enumerates Rows, so a foreach over the table yields FormatRow objects typed as
            /// object, in row collection order.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public virtual global::System.Collections.IEnumerator GetEnumerator() {
                return this.Rows.GetEnumerator();
            }
            
            /// <summary>
            /// Same need as the dataset's Clone. The base copies the columns into a new instance
            /// from CreateInstance, and InitVars binds that copy's fields to its own columns. Rows
            /// are not copied.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public override DataTable Clone() {
                FormatDataTable cln = ((FormatDataTable)(base.Clone()));
                cln.InitVars();
                return cln;
            }
            
            /// <summary>
            /// Lets base operations that make a new table of this kind, such as Clone, create a
            /// FormatDataTable instead of a plain DataTable. The copy then keeps the typed row
            /// class and accessors.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            protected override DataTable CreateInstance() {
                return new FormatDataTable();
            }
            
            /// <summary>
            /// Re-binds every column field by name after the columns were created elsewhere, by
            /// merge, deserialization or cloning. A name missing from Columns leaves its field
            /// null, and the matching FormatRow property then fails when first used. The names here
            /// must stay identical to those given in InitClass.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            internal void InitVars() {
                this.columnTitleFontSize = base.Columns["TitleFontSize"];
                this.columnTitleFontName = base.Columns["TitleFontName"];
                this.columnTitleBold = base.Columns["TitleBold"];
                this.columnTitleItalic = base.Columns["TitleItalic"];
                this.columnTitleColor = base.Columns["TitleColor"];
                this.columnTitleBackgroundColor = base.Columns["TitleBackgroundColor"];
                this.columnCommentsFontSize = base.Columns["CommentsFontSize"];
                this.columnCommentsFontName = base.Columns["CommentsFontName"];
                this.columnCommentsBold = base.Columns["CommentsBold"];
                this.columnCommentsItalic = base.Columns["CommentsItalic"];
                this.columnCommentsColor = base.Columns["CommentsColor"];
                this.columnCommentsBackgroundColor = base.Columns["CommentsBackgroundColor"];
                this.columnGridHeaderFontSize = base.Columns["GridHeaderFontSize"];
                this.columnGridHeaderFontName = base.Columns["GridHeaderFontName"];
                this.columnGridHeaderBold = base.Columns["GridHeaderBold"];
                this.columnGridHeaderItalic = base.Columns["GridHeaderItalic"];
                this.columnGridHeaderColor = base.Columns["GridHeaderColor"];
                this.columnGridHeaderBackgroundColor = base.Columns["GridHeaderBackgroundColor"];
                this.columnGridDetailFontSize = base.Columns["GridDetailFontSize"];
                this.columnGridDetailFontName = base.Columns["GridDetailFontName"];
                this.columnGridDetailBold = base.Columns["GridDetailBold"];
                this.columnGridDetailItalic = base.Columns["GridDetailItalic"];
                this.columnGridDetailColor = base.Columns["GridDetailColor"];
                this.columnGridDetailBackgroundColor = base.Columns["GridDetailBackgroundColor"];
                this.columnFootnoteFontSize = base.Columns["FootnoteFontSize"];
                this.columnFootnoteFontName = base.Columns["FootnoteFontName"];
                this.columnFootnoteBold = base.Columns["FootnoteBold"];
                this.columnFootnoteItalic = base.Columns["FootnoteItalic"];
                this.columnFootnoteColor = base.Columns["FootnoteColor"];
                this.columnFootnoteBackgroundColor = base.Columns["FootnoteBackgroundColor"];
                this.columnEmbedImages = base.Columns["EmbedImages"];
                this.columnColumnWidthPixels = base.Columns["ColumnWidthPixels"];
            }
            
            /// <summary>
            /// Creates the 32 columns in the order AddFormatRow relies on. Each is mapped as an XML
            /// attribute, so a row is written as one Format element carrying its settings as
            /// attributes. Types are decimal for font sizes and width, string for font names and
            /// colours, and bool for bold, italic and the image flag. No defaults or null rules are
            /// set, so every column allows DBNull and a new row starts with DBNull everywhere.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            private void InitClass() {
                this.columnTitleFontSize = new DataColumn("TitleFontSize", typeof(decimal), null, System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnTitleFontSize);
                this.columnTitleFontName = new DataColumn("TitleFontName", typeof(string), null, System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnTitleFontName);
                this.columnTitleBold = new DataColumn("TitleBold", typeof(bool), null, System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnTitleBold);
                this.columnTitleItalic = new DataColumn("TitleItalic", typeof(bool), null, System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnTitleItalic);
                this.columnTitleColor = new DataColumn("TitleColor", typeof(string), null, System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnTitleColor);
                this.columnTitleBackgroundColor = new DataColumn("TitleBackgroundColor", typeof(string), null, System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnTitleBackgroundColor);
                this.columnCommentsFontSize = new DataColumn("CommentsFontSize", typeof(decimal), null, System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnCommentsFontSize);
                this.columnCommentsFontName = new DataColumn("CommentsFontName", typeof(string), null, System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnCommentsFontName);
                this.columnCommentsBold = new DataColumn("CommentsBold", typeof(bool), null, System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnCommentsBold);
                this.columnCommentsItalic = new DataColumn("CommentsItalic", typeof(bool), null, System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnCommentsItalic);
                this.columnCommentsColor = new DataColumn("CommentsColor", typeof(string), null, System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnCommentsColor);
                this.columnCommentsBackgroundColor = new DataColumn("CommentsBackgroundColor", typeof(string), null, System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnCommentsBackgroundColor);
                this.columnGridHeaderFontSize = new DataColumn("GridHeaderFontSize", typeof(decimal), null, System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnGridHeaderFontSize);
                this.columnGridHeaderFontName = new DataColumn("GridHeaderFontName", typeof(string), null, System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnGridHeaderFontName);
                this.columnGridHeaderBold = new DataColumn("GridHeaderBold", typeof(bool), null, System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnGridHeaderBold);
                this.columnGridHeaderItalic = new DataColumn("GridHeaderItalic", typeof(bool), null, System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnGridHeaderItalic);
                this.columnGridHeaderColor = new DataColumn("GridHeaderColor", typeof(string), null, System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnGridHeaderColor);
                this.columnGridHeaderBackgroundColor = new DataColumn("GridHeaderBackgroundColor", typeof(string), null, System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnGridHeaderBackgroundColor);
                this.columnGridDetailFontSize = new DataColumn("GridDetailFontSize", typeof(decimal), null, System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnGridDetailFontSize);
                this.columnGridDetailFontName = new DataColumn("GridDetailFontName", typeof(string), null, System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnGridDetailFontName);
                this.columnGridDetailBold = new DataColumn("GridDetailBold", typeof(bool), null, System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnGridDetailBold);
                this.columnGridDetailItalic = new DataColumn("GridDetailItalic", typeof(bool), null, System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnGridDetailItalic);
                this.columnGridDetailColor = new DataColumn("GridDetailColor", typeof(string), null, System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnGridDetailColor);
                this.columnGridDetailBackgroundColor = new DataColumn("GridDetailBackgroundColor", typeof(string), null, System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnGridDetailBackgroundColor);
                this.columnFootnoteFontSize = new DataColumn("FootnoteFontSize", typeof(decimal), null, System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnFootnoteFontSize);
                this.columnFootnoteFontName = new DataColumn("FootnoteFontName", typeof(string), null, System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnFootnoteFontName);
                this.columnFootnoteBold = new DataColumn("FootnoteBold", typeof(bool), null, System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnFootnoteBold);
                this.columnFootnoteItalic = new DataColumn("FootnoteItalic", typeof(bool), null, System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnFootnoteItalic);
                this.columnFootnoteColor = new DataColumn("FootnoteColor", typeof(string), null, System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnFootnoteColor);
                this.columnFootnoteBackgroundColor = new DataColumn("FootnoteBackgroundColor", typeof(string), null, System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnFootnoteBackgroundColor);
                this.columnEmbedImages = new DataColumn("EmbedImages", typeof(bool), null, System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnEmbedImages);
                this.columnColumnWidthPixels = new DataColumn("ColumnWidthPixels", typeof(decimal), null, System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnColumnWidthPixels);
                // Once all columns exist, each column's namespace is assigned explicitly, one line
                // per column in the same order. A column added above needs its own line here to be
                // written the same way as the others.
                this.columnTitleFontSize.Namespace = "";
                this.columnTitleFontName.Namespace = "";
                this.columnTitleBold.Namespace = "";
                this.columnTitleItalic.Namespace = "";
                this.columnTitleColor.Namespace = "";
                this.columnTitleBackgroundColor.Namespace = "";
                this.columnCommentsFontSize.Namespace = "";
                this.columnCommentsFontName.Namespace = "";
                this.columnCommentsBold.Namespace = "";
                this.columnCommentsItalic.Namespace = "";
                this.columnCommentsColor.Namespace = "";
                this.columnCommentsBackgroundColor.Namespace = "";
                this.columnGridHeaderFontSize.Namespace = "";
                this.columnGridHeaderFontName.Namespace = "";
                this.columnGridHeaderBold.Namespace = "";
                this.columnGridHeaderItalic.Namespace = "";
                this.columnGridHeaderColor.Namespace = "";
                this.columnGridHeaderBackgroundColor.Namespace = "";
                this.columnGridDetailFontSize.Namespace = "";
                this.columnGridDetailFontName.Namespace = "";
                this.columnGridDetailBold.Namespace = "";
                this.columnGridDetailItalic.Namespace = "";
                this.columnGridDetailColor.Namespace = "";
                this.columnGridDetailBackgroundColor.Namespace = "";
                this.columnFootnoteFontSize.Namespace = "";
                this.columnFootnoteFontName.Namespace = "";
                this.columnFootnoteBold.Namespace = "";
                this.columnFootnoteItalic.Namespace = "";
                this.columnFootnoteColor.Namespace = "";
                this.columnFootnoteBackgroundColor.Namespace = "";
                this.columnEmbedImages.Namespace = "";
                this.columnColumnWidthPixels.Namespace = "";
            }
            
            /// <summary>
            /// Returns a detached row with every value DBNull. It is not in the table until passed
            /// to AddFormatRow, and reading any property before setting it throws
            /// StrongTypingException.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public FormatRow NewFormatRow() {
                return ((FormatRow)(this.NewRow()));
            }
            
            /// <summary>
            /// Called by the base NewRow. Returning a FormatRow here is what lets the indexer,
            /// NewFormatRow, AddFormatRow and the event wrappers cast rows to FormatRow.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder) {
                return new FormatRow(builder);
            }
            
            /// <summary>
            /// Tells the base which row class this table uses, where it creates row arrays typed to
            /// the table's rows.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            protected override global::System.Type GetRowType() {
                return typeof(FormatRow);
            }
            
            /// <summary>
            /// Runs the base handler first, which raises the untyped RowChanged, then raises
            /// FormatRowChanged with the same row and action. Subscribers to both therefore see the
            /// untyped event first.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            protected override void OnRowChanged(DataRowChangeEventArgs e) {
                base.OnRowChanged(e);
                if ((this.FormatRowChanged != null)) {
                    this.FormatRowChanged(this, new FormatRowChangeEvent(((FormatRow)(e.Row)), e.Action));
                }
            }
            
            /// <summary>
            /// Same order for the pending change: base RowChanging first, then FormatRowChanging,
            /// both before the change is committed.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            protected override void OnRowChanging(DataRowChangeEventArgs e) {
                base.OnRowChanging(e);
                if ((this.FormatRowChanging != null)) {
                    this.FormatRowChanging(this, new FormatRowChangeEvent(((FormatRow)(e.Row)), e.Action));
                }
            }
            
            /// <summary>
            /// Base RowDeleted first, then FormatRowDeleted. The row passed on is already in the
            /// deleted state, so reading its current values there can fail.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            protected override void OnRowDeleted(DataRowChangeEventArgs e) {
                base.OnRowDeleted(e);
                if ((this.FormatRowDeleted != null)) {
                    this.FormatRowDeleted(this, new FormatRowChangeEvent(((FormatRow)(e.Row)), e.Action));
                }
            }
            
            /// <summary>
            /// Base RowDeleting first, then FormatRowDeleting, while the row still holds its
            /// values.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            protected override void OnRowDeleting(DataRowChangeEventArgs e) {
                base.OnRowDeleting(e);
                if ((this.FormatRowDeleting != null)) {
                    this.FormatRowDeleting(this, new FormatRowChangeEvent(((FormatRow)(e.Row)), e.Action));
                }
            }
            
            /// <summary>
            /// Removes the row from the collection at once instead of only marking it deleted, so
            /// no deleted-state row remains in Rows afterwards. The deleting and deleted events
            /// still fire on the way.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void RemoveFormatRow(FormatRow row) {
                this.Rows.Remove(row);
            }
            
            /// <summary>
            /// Schema provider for the table on its own. It adds the dataset's full schema to the
            /// set, then describes the table type as any number of optional XML Schema elements
            /// followed by one required diffgram element, with fixed attributes giving the dataset
            /// namespace and the table type name FormatDataTable.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public static global::System.Xml.Schema.XmlSchemaComplexType GetTypedTableSchema(global::System.Xml.Schema.XmlSchemaSet xs) {
                global::System.Xml.Schema.XmlSchemaComplexType type = new global::System.Xml.Schema.XmlSchemaComplexType();
                global::System.Xml.Schema.XmlSchemaSequence sequence = new global::System.Xml.Schema.XmlSchemaSequence();
                Xls ds = new Xls();
                xs.Add(ds.GetSchemaSerializable());
                global::System.Xml.Schema.XmlSchemaAny any1 = new global::System.Xml.Schema.XmlSchemaAny();
                // The first wildcard takes elements from the XML Schema namespace. MinOccurs 0 and
                // MaxOccurs decimal.MaxValue allow any count from none upward, and lax processing
                // validates only elements whose declarations are known.
                any1.Namespace = "http://www.w3.org/2001/XMLSchema";
                any1.MinOccurs = new decimal(0);
                any1.MaxOccurs = decimal.MaxValue;
                any1.ProcessContents = global::System.Xml.Schema.XmlSchemaContentProcessing.Lax;
                sequence.Items.Add(any1);
                global::System.Xml.Schema.XmlSchemaAny any2 = new global::System.Xml.Schema.XmlSchemaAny();
                // The second wildcard requires at least one element from the DataSet diffgram
                // namespace, the format in which a DataSet writes its rows.
                any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1";
                any2.MinOccurs = new decimal(1);
                any2.ProcessContents = global::System.Xml.Schema.XmlSchemaContentProcessing.Lax;
                sequence.Items.Add(any2);
                // The fixed values record, inside the published schema, which dataset namespace
                // and which typed table class the serialized content belongs to.
                global::System.Xml.Schema.XmlSchemaAttribute attribute1 = new global::System.Xml.Schema.XmlSchemaAttribute();
                attribute1.Name = "namespace";
                attribute1.FixedValue = ds.Namespace;
                type.Attributes.Add(attribute1);
                global::System.Xml.Schema.XmlSchemaAttribute attribute2 = new global::System.Xml.Schema.XmlSchemaAttribute();
                attribute2.Name = "tableTypeName";
                attribute2.FixedValue = "FormatDataTable";
                type.Attributes.Add(attribute2);
                type.Particle = sequence;
                return type;
            }
        }
        
        /// <summary>
        ///Represents strongly named DataRow class.
        ///</summary>
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")]
        public class FormatRow : DataRow {
            
            /// <summary>
            /// The row's own table, cast once in the constructor so each accessor reaches the
            /// cached column fields without a further cast. The cast holds because the internal
            /// constructor is called from FormatDataTable.NewRowFromBuilder.
            /// </summary>
            private FormatDataTable tableFormat;
            
            /// <summary>
            /// base(rb) attaches the row to the table that supplied the builder, so this.Table is
            /// already set when the cast on the next line runs.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            internal FormatRow(DataRowBuilder rb) : 
                    base(rb) {
                this.tableFormat = ((FormatDataTable)(this.Table));
            }
            
            /// <summary>
            /// The getter casts the stored object to decimal. A DBNull value makes the cast throw
            /// InvalidCastException, which is rethrown as StrongTypingException naming the column,
            /// so call IsTitleFontSizeNull first when the value may be unset. The setter writes
            /// through the cached column and raises the table's change events. Every property below
            /// follows this pattern with its own column and type.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public decimal TitleFontSize {
                get {
                    try {
                        return ((decimal)(this[this.tableFormat.TitleFontSizeColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'TitleFontSize\' in table \'Format\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableFormat.TitleFontSizeColumn] = value;
                }
            }
            
            /// <summary>
            /// For strings DBNull also fails the cast, so an unset font name throws rather than
            /// returning null.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string TitleFontName {
                get {
                    try {
                        return ((string)(this[this.tableFormat.TitleFontNameColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'TitleFontName\' in table \'Format\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableFormat.TitleFontNameColumn] = value;
                }
            }
            
            /// <summary>
            /// A bool setting. Because an unset value throws instead of reading as false, a caller
            /// can tell false from unset only through IsTitleBoldNull.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool TitleBold {
                get {
                    try {
                        return ((bool)(this[this.tableFormat.TitleBoldColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'TitleBold\' in table \'Format\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableFormat.TitleBoldColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool TitleItalic {
                get {
                    try {
                        return ((bool)(this[this.tableFormat.TitleItalicColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'TitleItalic\' in table \'Format\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableFormat.TitleItalicColumn] = value;
                }
            }
            
            /// <summary>
            /// Colours are kept as plain text. This class does no parsing or format check, so
            /// whatever string is assigned is stored and returned unchanged.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string TitleColor {
                get {
                    try {
                        return ((string)(this[this.tableFormat.TitleColorColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'TitleColor\' in table \'Format\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableFormat.TitleColorColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string TitleBackgroundColor {
                get {
                    try {
                        return ((string)(this[this.tableFormat.TitleBackgroundColorColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'TitleBackgroundColor\' in table \'Format\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableFormat.TitleBackgroundColorColumn] = value;
                }
            }
            
            /// <summary>
            /// Each sheet area repeats the same six settings; the comments area starts here with
            /// its own decimal size column.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public decimal CommentsFontSize {
                get {
                    try {
                        return ((decimal)(this[this.tableFormat.CommentsFontSizeColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'CommentsFontSize\' in table \'Format\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableFormat.CommentsFontSizeColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string CommentsFontName {
                get {
                    try {
                        return ((string)(this[this.tableFormat.CommentsFontNameColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'CommentsFontName\' in table \'Format\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableFormat.CommentsFontNameColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool CommentsBold {
                get {
                    try {
                        return ((bool)(this[this.tableFormat.CommentsBoldColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'CommentsBold\' in table \'Format\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableFormat.CommentsBoldColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool CommentsItalic {
                get {
                    try {
                        return ((bool)(this[this.tableFormat.CommentsItalicColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'CommentsItalic\' in table \'Format\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableFormat.CommentsItalicColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string CommentsColor {
                get {
                    try {
                        return ((string)(this[this.tableFormat.CommentsColorColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'CommentsColor\' in table \'Format\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableFormat.CommentsColorColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string CommentsBackgroundColor {
                get {
                    try {
                        return ((string)(this[this.tableFormat.CommentsBackgroundColorColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'CommentsBackgroundColor\' in table \'Format\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableFormat.CommentsBackgroundColorColumn] = value;
                }
            }
            
            /// <summary>
            /// The grid header settings start here. They are independent of the grid row settings,
            /// so both groups must be set for a fully styled grid.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public decimal GridHeaderFontSize {
                get {
                    try {
                        return ((decimal)(this[this.tableFormat.GridHeaderFontSizeColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'GridHeaderFontSize\' in table \'Format\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableFormat.GridHeaderFontSizeColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string GridHeaderFontName {
                get {
                    try {
                        return ((string)(this[this.tableFormat.GridHeaderFontNameColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'GridHeaderFontName\' in table \'Format\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableFormat.GridHeaderFontNameColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool GridHeaderBold {
                get {
                    try {
                        return ((bool)(this[this.tableFormat.GridHeaderBoldColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'GridHeaderBold\' in table \'Format\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableFormat.GridHeaderBoldColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool GridHeaderItalic {
                get {
                    try {
                        return ((bool)(this[this.tableFormat.GridHeaderItalicColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'GridHeaderItalic\' in table \'Format\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableFormat.GridHeaderItalicColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string GridHeaderColor {
                get {
                    try {
                        return ((string)(this[this.tableFormat.GridHeaderColorColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'GridHeaderColor\' in table \'Format\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableFormat.GridHeaderColorColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string GridHeaderBackgroundColor {
                get {
                    try {
                        return ((string)(this[this.tableFormat.GridHeaderBackgroundColorColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'GridHeaderBackgroundColor\' in table \'Format\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableFormat.GridHeaderBackgroundColorColumn] = value;
                }
            }
            
            /// <summary>
            /// The grid row settings start here, with the same types and null rules as every other
            /// area.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public decimal GridDetailFontSize {
                get {
                    try {
                        return ((decimal)(this[this.tableFormat.GridDetailFontSizeColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'GridDetailFontSize\' in table \'Format\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableFormat.GridDetailFontSizeColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string GridDetailFontName {
                get {
                    try {
                        return ((string)(this[this.tableFormat.GridDetailFontNameColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'GridDetailFontName\' in table \'Format\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableFormat.GridDetailFontNameColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool GridDetailBold {
                get {
                    try {
                        return ((bool)(this[this.tableFormat.GridDetailBoldColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'GridDetailBold\' in table \'Format\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableFormat.GridDetailBoldColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool GridDetailItalic {
                get {
                    try {
                        return ((bool)(this[this.tableFormat.GridDetailItalicColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'GridDetailItalic\' in table \'Format\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableFormat.GridDetailItalicColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string GridDetailColor {
                get {
                    try {
                        return ((string)(this[this.tableFormat.GridDetailColorColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'GridDetailColor\' in table \'Format\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableFormat.GridDetailColorColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string GridDetailBackgroundColor {
                get {
                    try {
                        return ((string)(this[this.tableFormat.GridDetailBackgroundColorColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'GridDetailBackgroundColor\' in table \'Format\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableFormat.GridDetailBackgroundColorColumn] = value;
                }
            }
            
            /// <summary>
            /// The footnote settings start here and are the last of the five area groups.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public decimal FootnoteFontSize {
                get {
                    try {
                        return ((decimal)(this[this.tableFormat.FootnoteFontSizeColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'FootnoteFontSize\' in table \'Format\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableFormat.FootnoteFontSizeColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string FootnoteFontName {
                get {
                    try {
                        return ((string)(this[this.tableFormat.FootnoteFontNameColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'FootnoteFontName\' in table \'Format\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableFormat.FootnoteFontNameColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool FootnoteBold {
                get {
                    try {
                        return ((bool)(this[this.tableFormat.FootnoteBoldColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'FootnoteBold\' in table \'Format\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableFormat.FootnoteBoldColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool FootnoteItalic {
                get {
                    try {
                        return ((bool)(this[this.tableFormat.FootnoteItalicColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'FootnoteItalic\' in table \'Format\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableFormat.FootnoteItalicColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string FootnoteColor {
                get {
                    try {
                        return ((string)(this[this.tableFormat.FootnoteColorColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'FootnoteColor\' in table \'Format\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableFormat.FootnoteColorColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string FootnoteBackgroundColor {
                get {
                    try {
                        return ((string)(this[this.tableFormat.FootnoteBackgroundColorColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'FootnoteBackgroundColor\' in table \'Format\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableFormat.FootnoteBackgroundColorColumn] = value;
                }
            }
            
            /// <summary>
            /// The image flag follows the same rule as the other bool settings: it throws while
            /// unset rather than defaulting to false.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool EmbedImages {
                get {
                    try {
                        return ((bool)(this[this.tableFormat.EmbedImagesColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'EmbedImages\' in table \'Format\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableFormat.EmbedImagesColumn] = value;
                }
            }
            
            /// <summary>
            /// The width is a decimal with no range check in this class, so a value such as 0 or -5
            /// is stored and returned as given.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public decimal ColumnWidthPixels {
                get {
                    try {
                        return ((decimal)(this[this.tableFormat.ColumnWidthPixelsColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'ColumnWidthPixels\' in table \'Format\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableFormat.ColumnWidthPixelsColumn] = value;
                }
            }
            
            /// <summary>
            /// IsNull on the cached column tests for DBNull. Each column has an Is...Null and
            /// Set...Null pair, the only typed way to test or clear a setting, since the typed
            /// setters take only non-null values of the column's type.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsTitleFontSizeNull() {
                return this.IsNull(this.tableFormat.TitleFontSizeColumn);
            }
            
            /// <summary>
            /// Stores DBNull, returning the column to the state of a new row. The TitleFontSize
            /// getter then throws until a value is assigned again.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetTitleFontSizeNull() {
                this[this.tableFormat.TitleFontSizeColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsTitleFontNameNull() {
                return this.IsNull(this.tableFormat.TitleFontNameColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetTitleFontNameNull() {
                this[this.tableFormat.TitleFontNameColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsTitleBoldNull() {
                return this.IsNull(this.tableFormat.TitleBoldColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetTitleBoldNull() {
                this[this.tableFormat.TitleBoldColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsTitleItalicNull() {
                return this.IsNull(this.tableFormat.TitleItalicColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetTitleItalicNull() {
                this[this.tableFormat.TitleItalicColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsTitleColorNull() {
                return this.IsNull(this.tableFormat.TitleColorColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetTitleColorNull() {
                this[this.tableFormat.TitleColorColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsTitleBackgroundColorNull() {
                return this.IsNull(this.tableFormat.TitleBackgroundColorColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetTitleBackgroundColorNull() {
                this[this.tableFormat.TitleBackgroundColorColumn] = global::System.Convert.DBNull;
            }
            
            /// <summary>
            /// The same test and clear pair follows for every remaining column, in the column order
            /// of InitClass.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsCommentsFontSizeNull() {
                return this.IsNull(this.tableFormat.CommentsFontSizeColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetCommentsFontSizeNull() {
                this[this.tableFormat.CommentsFontSizeColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsCommentsFontNameNull() {
                return this.IsNull(this.tableFormat.CommentsFontNameColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetCommentsFontNameNull() {
                this[this.tableFormat.CommentsFontNameColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsCommentsBoldNull() {
                return this.IsNull(this.tableFormat.CommentsBoldColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetCommentsBoldNull() {
                this[this.tableFormat.CommentsBoldColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsCommentsItalicNull() {
                return this.IsNull(this.tableFormat.CommentsItalicColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetCommentsItalicNull() {
                this[this.tableFormat.CommentsItalicColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsCommentsColorNull() {
                return this.IsNull(this.tableFormat.CommentsColorColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetCommentsColorNull() {
                this[this.tableFormat.CommentsColorColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsCommentsBackgroundColorNull() {
                return this.IsNull(this.tableFormat.CommentsBackgroundColorColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetCommentsBackgroundColorNull() {
                this[this.tableFormat.CommentsBackgroundColorColumn] = global::System.Convert.DBNull;
            }
            
            /// <summary>
            /// Testing before reading applies to every grid setting as well; a layout row loaded
            /// from XML may lack any attribute, and that column is then DBNull.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsGridHeaderFontSizeNull() {
                return this.IsNull(this.tableFormat.GridHeaderFontSizeColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetGridHeaderFontSizeNull() {
                this[this.tableFormat.GridHeaderFontSizeColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsGridHeaderFontNameNull() {
                return this.IsNull(this.tableFormat.GridHeaderFontNameColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetGridHeaderFontNameNull() {
                this[this.tableFormat.GridHeaderFontNameColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsGridHeaderBoldNull() {
                return this.IsNull(this.tableFormat.GridHeaderBoldColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetGridHeaderBoldNull() {
                this[this.tableFormat.GridHeaderBoldColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsGridHeaderItalicNull() {
                return this.IsNull(this.tableFormat.GridHeaderItalicColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetGridHeaderItalicNull() {
                this[this.tableFormat.GridHeaderItalicColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsGridHeaderColorNull() {
                return this.IsNull(this.tableFormat.GridHeaderColorColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetGridHeaderColorNull() {
                this[this.tableFormat.GridHeaderColorColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsGridHeaderBackgroundColorNull() {
                return this.IsNull(this.tableFormat.GridHeaderBackgroundColorColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetGridHeaderBackgroundColorNull() {
                this[this.tableFormat.GridHeaderBackgroundColorColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsGridDetailFontSizeNull() {
                return this.IsNull(this.tableFormat.GridDetailFontSizeColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetGridDetailFontSizeNull() {
                this[this.tableFormat.GridDetailFontSizeColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsGridDetailFontNameNull() {
                return this.IsNull(this.tableFormat.GridDetailFontNameColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetGridDetailFontNameNull() {
                this[this.tableFormat.GridDetailFontNameColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsGridDetailBoldNull() {
                return this.IsNull(this.tableFormat.GridDetailBoldColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetGridDetailBoldNull() {
                this[this.tableFormat.GridDetailBoldColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsGridDetailItalicNull() {
                return this.IsNull(this.tableFormat.GridDetailItalicColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetGridDetailItalicNull() {
                this[this.tableFormat.GridDetailItalicColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsGridDetailColorNull() {
                return this.IsNull(this.tableFormat.GridDetailColorColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetGridDetailColorNull() {
                this[this.tableFormat.GridDetailColorColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsGridDetailBackgroundColorNull() {
                return this.IsNull(this.tableFormat.GridDetailBackgroundColorColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetGridDetailBackgroundColorNull() {
                this[this.tableFormat.GridDetailBackgroundColorColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsFootnoteFontSizeNull() {
                return this.IsNull(this.tableFormat.FootnoteFontSizeColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetFootnoteFontSizeNull() {
                this[this.tableFormat.FootnoteFontSizeColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsFootnoteFontNameNull() {
                return this.IsNull(this.tableFormat.FootnoteFontNameColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetFootnoteFontNameNull() {
                this[this.tableFormat.FootnoteFontNameColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsFootnoteBoldNull() {
                return this.IsNull(this.tableFormat.FootnoteBoldColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetFootnoteBoldNull() {
                this[this.tableFormat.FootnoteBoldColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsFootnoteItalicNull() {
                return this.IsNull(this.tableFormat.FootnoteItalicColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetFootnoteItalicNull() {
                this[this.tableFormat.FootnoteItalicColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsFootnoteColorNull() {
                return this.IsNull(this.tableFormat.FootnoteColorColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetFootnoteColorNull() {
                this[this.tableFormat.FootnoteColorColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsFootnoteBackgroundColorNull() {
                return this.IsNull(this.tableFormat.FootnoteBackgroundColorColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetFootnoteBackgroundColorNull() {
                this[this.tableFormat.FootnoteBackgroundColorColumn] = global::System.Convert.DBNull;
            }
            
            /// <summary>
            /// Clearing the image flag leaves it unset rather than false, so readers must test
            /// IsEmbedImagesNull before using EmbedImages.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsEmbedImagesNull() {
                return this.IsNull(this.tableFormat.EmbedImagesColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetEmbedImagesNull() {
                this[this.tableFormat.EmbedImagesColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsColumnWidthPixelsNull() {
                return this.IsNull(this.tableFormat.ColumnWidthPixelsColumn);
            }
            
            /// <summary>
            /// Clearing the width puts DBNull in the column; ColumnWidthPixels then throws
            /// StrongTypingException on read.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetColumnWidthPixelsNull() {
                this[this.tableFormat.ColumnWidthPixelsColumn] = global::System.Convert.DBNull;
            }
        }
        
        /// <summary>
        ///Row event argument class
        ///</summary>
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")]
        public class FormatRowChangeEvent : EventArgs {
            /// <summary>
            /// The row and action captured when the table raised the event. Both are set once in
            /// the constructor and exposed read-only.
            /// </summary>
            private FormatRow eventRow;

            private DataRowAction eventAction;
            
            /// <summary>
            /// Built by the table's four On... overrides, each passing the row cast to FormatRow
            /// and the action taken from the base event.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public FormatRowChangeEvent(FormatRow row, DataRowAction action) {
                this.eventRow = row;
                this.eventAction = action;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public FormatRow Row {
                get {
                    return this.eventRow;
                }
            }
            
            /// <summary>
            /// The DataRowAction reported by the base event, for example Add when AddFormatRow
            /// inserts a row or Delete for a deletion.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public DataRowAction Action {
                get {
                    return this.eventAction;
                }
            }
        }

        /// <summary>
        /// Signature shared by the four typed row events; the sender is the FormatDataTable that
        /// raised the event.
        /// </summary>
        public delegate void FormatRowChangeEventHandler(object sender, FormatRowChangeEvent e);
    }
}
#pragma warning restore 1591
