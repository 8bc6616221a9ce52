namespace IxtaVik.Defs {
    
    
    /// <summary>
    ///Represents a strongly typed in-memory cache of data.
    ///</summary>
    [global::System.Serializable()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")]
    [global::System.ComponentModel.DesignerCategoryAttribute("code")]
    [global::System.ComponentModel.ToolboxItem(true)]
    [global::System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema")]
    [global::System.Xml.Serialization.XmlRootAttribute("Doc")]
    [global::System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")]
    public class Doc : global::System.Data.DataSet {
        private FormatDataTable tableFormat;
        private global::System.Data.SchemaSerializationMode _schemaSerializationMode = global::System.Data.SchemaSerializationMode.IncludeSchema;
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public Doc() {
            this.BeginInit();
            this.InitClass();
            global::System.ComponentModel.CollectionChangeEventHandler schemaChangedHandler = new global::System.ComponentModel.CollectionChangeEventHandler(this.SchemaChanged);
            base.Tables.CollectionChanged += schemaChangedHandler;
            base.Relations.CollectionChanged += schemaChangedHandler;
            this.EndInit();
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected Doc(global::System.Runtime.Serialization.SerializationInfo info, global::System.Runtime.Serialization.StreamingContext context) : 
                base(info, context, false) {
            if ((this.IsBinarySerialized(info, context) == true)) {
                this.InitVars(false);
                global::System.ComponentModel.CollectionChangeEventHandler schemaChangedHandler1 = new global::System.ComponentModel.CollectionChangeEventHandler(this.SchemaChanged);
                this.Tables.CollectionChanged += schemaChangedHandler1;
                this.Relations.CollectionChanged += schemaChangedHandler1;
                return;
            }
            string strSchema = ((string)(info.GetValue("XmlSchema", typeof(string))));
            if ((this.DetermineSchemaSerializationMode(info, context) == global::System.Data.SchemaSerializationMode.IncludeSchema)) {
                global::System.Data.DataSet ds = new global::System.Data.DataSet();
                ds.ReadXmlSchema(new global::System.Xml.XmlTextReader(new global::System.IO.StringReader(strSchema)));
                if ((ds.Tables["Format"] != null)) {
                    base.Tables.Add(new FormatDataTable(ds.Tables["Format"]));
                }
                this.DataSetName = ds.DataSetName;
                this.Prefix = ds.Prefix;
                this.Namespace = ds.Namespace;
                this.Locale = ds.Locale;
                this.CaseSensitive = ds.CaseSensitive;
                this.EnforceConstraints = ds.EnforceConstraints;
                this.Merge(ds, false, global::System.Data.MissingSchemaAction.Add);
                this.InitVars();
            }
            else {
                this.ReadXmlSchema(new global::System.Xml.XmlTextReader(new global::System.IO.StringReader(strSchema)));
            }
            this.GetSerializationData(info, context);
            global::System.ComponentModel.CollectionChangeEventHandler schemaChangedHandler = new global::System.ComponentModel.CollectionChangeEventHandler(this.SchemaChanged);
            base.Tables.CollectionChanged += schemaChangedHandler;
            this.Relations.CollectionChanged += schemaChangedHandler;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.ComponentModel.Browsable(false)]
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Content)]
        public FormatDataTable Format {
            get {
                return this.tableFormat;
            }
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.ComponentModel.Browsable(true)]
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Visible)]
        public override global::System.Data.SchemaSerializationMode SchemaSerializationMode {
            get {
                return this._schemaSerializationMode;
            }
            set {
                this._schemaSerializationMode = value;
            }
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public new global::System.Data.DataTableCollection Tables {
            get {
                return base.Tables;
            }
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public new global::System.Data.DataRelationCollection Relations {
            get {
                return base.Relations;
            }
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected override void InitializeDerivedDataSet() {
            this.BeginInit();
            this.InitClass();
            this.EndInit();
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public override global::System.Data.DataSet Clone() {
            Doc cln = ((Doc)(base.Clone()));
            cln.InitVars();
            cln.SchemaSerializationMode = this.SchemaSerializationMode;
            return cln;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected override bool ShouldSerializeTables() {
            return false;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected override bool ShouldSerializeRelations() {
            return false;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected override void ReadXmlSerializable(global::System.Xml.XmlReader reader) {
            if ((this.DetermineSchemaSerializationMode(reader) == global::System.Data.SchemaSerializationMode.IncludeSchema)) {
                this.Reset();
                global::System.Data.DataSet ds = new global::System.Data.DataSet();
                ds.ReadXml(reader);
                if ((ds.Tables["Format"] != null)) {
                    base.Tables.Add(new FormatDataTable(ds.Tables["Format"]));
                }
                this.DataSetName = ds.DataSetName;
                this.Prefix = ds.Prefix;
                this.Namespace = ds.Namespace;
                this.Locale = ds.Locale;
                this.CaseSensitive = ds.CaseSensitive;
                this.EnforceConstraints = ds.EnforceConstraints;
                this.Merge(ds, false, global::System.Data.MissingSchemaAction.Add);
                this.InitVars();
            }
            else {
                this.ReadXml(reader);
                this.InitVars();
            }
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected override global::System.Xml.Schema.XmlSchema GetSchemaSerializable() {
            global::System.IO.MemoryStream stream = new global::System.IO.MemoryStream();
            this.WriteXmlSchema(new global::System.Xml.XmlTextWriter(stream, null));
            stream.Position = 0;
            return global::System.Xml.Schema.XmlSchema.Read(new global::System.Xml.XmlTextReader(stream), null);
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        internal void InitVars() {
            this.InitVars(true);
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        internal void InitVars(bool initTable) {
            this.tableFormat = ((FormatDataTable)(base.Tables["Format"]));
            if ((initTable == true)) {
                if ((this.tableFormat != null)) {
                    this.tableFormat.InitVars();
                }
            }
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void InitClass() {
            this.DataSetName = "Doc";
            this.Prefix = "";
            this.EnforceConstraints = true;
            this.SchemaSerializationMode = global::System.Data.SchemaSerializationMode.IncludeSchema;
            this.tableFormat = new FormatDataTable();
            base.Tables.Add(this.tableFormat);
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private bool ShouldSerializeFormat() {
            return false;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void SchemaChanged(object sender, global::System.ComponentModel.CollectionChangeEventArgs e) {
            if ((e.Action == global::System.ComponentModel.CollectionChangeAction.Remove)) {
                this.InitVars();
            }
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public static global::System.Xml.Schema.XmlSchemaComplexType GetTypedDataSetSchema(global::System.Xml.Schema.XmlSchemaSet xs) {
            Doc ds = new Doc();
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
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")]
        [global::System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")]
        public class FormatDataTable : global::System.Data.DataTable, global::System.Collections.IEnumerable {
            
            private global::System.Data.DataColumn columnTitleFontSize;
            
            private global::System.Data.DataColumn columnTitleFontName;
            
            private global::System.Data.DataColumn columnTitleBold;
            
            private global::System.Data.DataColumn columnTitleItalic;
            
            private global::System.Data.DataColumn columnTitleColor;
            
            private global::System.Data.DataColumn columnTitleBackgroundColor;
            
            private global::System.Data.DataColumn columnCommentsFontSize;
            
            private global::System.Data.DataColumn columnCommentsFontName;
            
            private global::System.Data.DataColumn columnCommentsBold;
            
            private global::System.Data.DataColumn columnCommentsItalic;
            
            private global::System.Data.DataColumn columnCommentsColor;
            
            private global::System.Data.DataColumn columnCommentsBackgroundColor;
            
            private global::System.Data.DataColumn columnGridHeaderFontSize;
            
            private global::System.Data.DataColumn columnGridHeaderFontName;
            
            private global::System.Data.DataColumn columnGridHeaderBold;
            
            private global::System.Data.DataColumn columnGridHeaderItalic;
            
            private global::System.Data.DataColumn columnGridHeaderColor;
            
            private global::System.Data.DataColumn columnGridHeaderBackgroundColor;
            
            private global::System.Data.DataColumn columnGridDetailFontSize;
            
            private global::System.Data.DataColumn columnGridDetailFontName;
            
            private global::System.Data.DataColumn columnGridDetailBold;
            
            private global::System.Data.DataColumn columnGridDetailItalic;
            
            private global::System.Data.DataColumn columnGridDetailColor;
            
            private global::System.Data.DataColumn columnGridDetailBackgroundColor;
            
            private global::System.Data.DataColumn columnFootnoteFontSize;
            
            private global::System.Data.DataColumn columnFootnoteFontName;
            
            private global::System.Data.DataColumn columnFootnoteBold;
            
            private global::System.Data.DataColumn columnFootnoteItalic;
            
            private global::System.Data.DataColumn columnFootnoteColor;
            
            private global::System.Data.DataColumn columnFootnoteBackgroundColor;
            
            private global::System.Data.DataColumn columnMarginLeft;
            
            private global::System.Data.DataColumn columnMarginRight;
            
            private global::System.Data.DataColumn columnMarginTop;
            
            private global::System.Data.DataColumn columnMarginBottom;
            
            private global::System.Data.DataColumn columnPaperWidth;
            
            private global::System.Data.DataColumn columnPaperHeight;
            
            private global::System.Data.DataColumn columnOrientation;
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public FormatDataTable() {
                this.TableName = "Format";
                this.BeginInit();
                this.InitClass();
                this.EndInit();
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            internal FormatDataTable(global::System.Data.DataTable table) {
                this.TableName = table.TableName;
                if ((table.CaseSensitive != table.DataSet.CaseSensitive)) {
                    this.CaseSensitive = table.CaseSensitive;
                }
                if ((table.Locale.ToString() != table.DataSet.Locale.ToString())) {
                    this.Locale = table.Locale;
                }
                if ((table.Namespace != table.DataSet.Namespace)) {
                    this.Namespace = table.Namespace;
                }
                this.Prefix = table.Prefix;
                this.MinimumCapacity = table.MinimumCapacity;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            protected FormatDataTable(global::System.Runtime.Serialization.SerializationInfo info, global::System.Runtime.Serialization.StreamingContext context) : 
                    base(info, context) {
                this.InitVars();
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn TitleFontSizeColumn {
                get {
                    return this.columnTitleFontSize;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn TitleFontNameColumn {
                get {
                    return this.columnTitleFontName;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn TitleBoldColumn {
                get {
                    return this.columnTitleBold;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn TitleItalicColumn {
                get {
                    return this.columnTitleItalic;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn TitleColorColumn {
                get {
                    return this.columnTitleColor;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn TitleBackgroundColorColumn {
                get {
                    return this.columnTitleBackgroundColor;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn CommentsFontSizeColumn {
                get {
                    return this.columnCommentsFontSize;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn CommentsFontNameColumn {
                get {
                    return this.columnCommentsFontName;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn CommentsBoldColumn {
                get {
                    return this.columnCommentsBold;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn CommentsItalicColumn {
                get {
                    return this.columnCommentsItalic;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn CommentsColorColumn {
                get {
                    return this.columnCommentsColor;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn CommentsBackgroundColorColumn {
                get {
                    return this.columnCommentsBackgroundColor;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn GridHeaderFontSizeColumn {
                get {
                    return this.columnGridHeaderFontSize;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn GridHeaderFontNameColumn {
                get {
                    return this.columnGridHeaderFontName;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn GridHeaderBoldColumn {
                get {
                    return this.columnGridHeaderBold;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn GridHeaderItalicColumn {
                get {
                    return this.columnGridHeaderItalic;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn GridHeaderColorColumn {
                get {
                    return this.columnGridHeaderColor;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn GridHeaderBackgroundColorColumn {
                get {
                    return this.columnGridHeaderBackgroundColor;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn GridDetailFontSizeColumn {
                get {
                    return this.columnGridDetailFontSize;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn GridDetailFontNameColumn {
                get {
                    return this.columnGridDetailFontName;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn GridDetailBoldColumn {
                get {
                    return this.columnGridDetailBold;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn GridDetailItalicColumn {
                get {
                    return this.columnGridDetailItalic;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn GridDetailColorColumn {
                get {
                    return this.columnGridDetailColor;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn GridDetailBackgroundColorColumn {
                get {
                    return this.columnGridDetailBackgroundColor;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn FootnoteFontSizeColumn {
                get {
                    return this.columnFootnoteFontSize;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn FootnoteFontNameColumn {
                get {
                    return this.columnFootnoteFontName;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn FootnoteBoldColumn {
                get {
                    return this.columnFootnoteBold;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn FootnoteItalicColumn {
                get {
                    return this.columnFootnoteItalic;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn FootnoteColorColumn {
                get {
                    return this.columnFootnoteColor;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn FootnoteBackgroundColorColumn {
                get {
                    return this.columnFootnoteBackgroundColor;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn MarginLeftColumn {
                get {
                    return this.columnMarginLeft;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn MarginRightColumn {
                get {
                    return this.columnMarginRight;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn MarginTopColumn {
                get {
                    return this.columnMarginTop;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn MarginBottomColumn {
                get {
                    return this.columnMarginBottom;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn PaperWidthColumn {
                get {
                    return this.columnPaperWidth;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn PaperHeightColumn {
                get {
                    return this.columnPaperHeight;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn OrientationColumn {
                get {
                    return this.columnOrientation;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            [global::System.ComponentModel.Browsable(false)]
            public int Count {
                get {
                    return this.Rows.Count;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public FormatRow this[int index] {
                get {
                    return ((FormatRow)(this.Rows[index]));
                }
            }
            
            public event FormatRowChangeEventHandler FormatRowChanging;
            
            public event FormatRowChangeEventHandler FormatRowChanged;
            
            public event FormatRowChangeEventHandler FormatRowDeleting;
            
            public event FormatRowChangeEventHandler FormatRowDeleted;
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void AddFormatRow(FormatRow row) {
                this.Rows.Add(row);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public FormatRow AddFormatRow(decimal TitleFontSize, string TitleFontName, bool TitleBold, bool TitleItalic, string TitleColor, string TitleBackgroundColor, decimal CommentsFontSize, string CommentsFontName, bool CommentsBold, bool CommentsItalic, string CommentsColor, string CommentsBackgroundColor, decimal GridHeaderFontSize, string GridHeaderFontName, bool GridHeaderBold, bool GridHeaderItalic, string GridHeaderColor, string GridHeaderBackgroundColor, decimal GridDetailFontSize, string GridDetailFontName, bool GridDetailBold, bool GridDetailItalic, string GridDetailColor, string GridDetailBackgroundColor, decimal FootnoteFontSize, string FootnoteFontName, bool FootnoteBold, bool FootnoteItalic, string FootnoteColor, string FootnoteBackgroundColor, decimal MarginLeft, decimal MarginRight, decimal MarginTop, decimal MarginBottom, decimal PaperWidth, decimal PaperHeight, string Orientation) {
                FormatRow rowFormatRow = ((FormatRow)(this.NewRow()));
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
                        MarginLeft,
                        MarginRight,
                        MarginTop,
                        MarginBottom,
                        PaperWidth,
                        PaperHeight,
                        Orientation};
                this.Rows.Add(rowFormatRow);
                return rowFormatRow;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public virtual global::System.Collections.IEnumerator GetEnumerator() {
                return this.Rows.GetEnumerator();
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public override global::System.Data.DataTable Clone() {
                FormatDataTable cln = ((FormatDataTable)(base.Clone()));
                cln.InitVars();
                return cln;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            protected override global::System.Data.DataTable CreateInstance() {
                return new FormatDataTable();
            }
            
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
                this.columnMarginLeft = base.Columns["MarginLeft"];
                this.columnMarginRight = base.Columns["MarginRight"];
                this.columnMarginTop = base.Columns["MarginTop"];
                this.columnMarginBottom = base.Columns["MarginBottom"];
                this.columnPaperWidth = base.Columns["PaperWidth"];
                this.columnPaperHeight = base.Columns["PaperHeight"];
                this.columnOrientation = base.Columns["Orientation"];
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            private void InitClass() {
                this.columnTitleFontSize = new global::System.Data.DataColumn("TitleFontSize", typeof(decimal), null, global::System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnTitleFontSize);
                this.columnTitleFontName = new global::System.Data.DataColumn("TitleFontName", typeof(string), null, global::System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnTitleFontName);
                this.columnTitleBold = new global::System.Data.DataColumn("TitleBold", typeof(bool), null, global::System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnTitleBold);
                this.columnTitleItalic = new global::System.Data.DataColumn("TitleItalic", typeof(bool), null, global::System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnTitleItalic);
                this.columnTitleColor = new global::System.Data.DataColumn("TitleColor", typeof(string), null, global::System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnTitleColor);
                this.columnTitleBackgroundColor = new global::System.Data.DataColumn("TitleBackgroundColor", typeof(string), null, global::System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnTitleBackgroundColor);
                this.columnCommentsFontSize = new global::System.Data.DataColumn("CommentsFontSize", typeof(decimal), null, global::System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnCommentsFontSize);
                this.columnCommentsFontName = new global::System.Data.DataColumn("CommentsFontName", typeof(string), null, global::System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnCommentsFontName);
                this.columnCommentsBold = new global::System.Data.DataColumn("CommentsBold", typeof(bool), null, global::System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnCommentsBold);
                this.columnCommentsItalic = new global::System.Data.DataColumn("CommentsItalic", typeof(bool), null, global::System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnCommentsItalic);
                this.columnCommentsColor = new global::System.Data.DataColumn("CommentsColor", typeof(string), null, global::System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnCommentsColor);
                this.columnCommentsBackgroundColor = new global::System.Data.DataColumn("CommentsBackgroundColor", typeof(string), null, global::System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnCommentsBackgroundColor);
                this.columnGridHeaderFontSize = new global::System.Data.DataColumn("GridHeaderFontSize", typeof(decimal), null, global::System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnGridHeaderFontSize);
                this.columnGridHeaderFontName = new global::System.Data.DataColumn("GridHeaderFontName", typeof(string), null, global::System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnGridHeaderFontName);
                this.columnGridHeaderBold = new global::System.Data.DataColumn("GridHeaderBold", typeof(bool), null, global::System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnGridHeaderBold);
                this.columnGridHeaderItalic = new global::System.Data.DataColumn("GridHeaderItalic", typeof(bool), null, global::System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnGridHeaderItalic);
                this.columnGridHeaderColor = new global::System.Data.DataColumn("GridHeaderColor", typeof(string), null, global::System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnGridHeaderColor);
                this.columnGridHeaderBackgroundColor = new global::System.Data.DataColumn("GridHeaderBackgroundColor", typeof(string), null, global::System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnGridHeaderBackgroundColor);
                this.columnGridDetailFontSize = new global::System.Data.DataColumn("GridDetailFontSize", typeof(decimal), null, global::System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnGridDetailFontSize);
                this.columnGridDetailFontName = new global::System.Data.DataColumn("GridDetailFontName", typeof(string), null, global::System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnGridDetailFontName);
                this.columnGridDetailBold = new global::System.Data.DataColumn("GridDetailBold", typeof(bool), null, global::System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnGridDetailBold);
                this.columnGridDetailItalic = new global::System.Data.DataColumn("GridDetailItalic", typeof(bool), null, global::System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnGridDetailItalic);
                this.columnGridDetailColor = new global::System.Data.DataColumn("GridDetailColor", typeof(string), null, global::System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnGridDetailColor);
                this.columnGridDetailBackgroundColor = new global::System.Data.DataColumn("GridDetailBackgroundColor", typeof(string), null, global::System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnGridDetailBackgroundColor);
                this.columnFootnoteFontSize = new global::System.Data.DataColumn("FootnoteFontSize", typeof(decimal), null, global::System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnFootnoteFontSize);
                this.columnFootnoteFontName = new global::System.Data.DataColumn("FootnoteFontName", typeof(string), null, global::System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnFootnoteFontName);
                this.columnFootnoteBold = new global::System.Data.DataColumn("FootnoteBold", typeof(bool), null, global::System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnFootnoteBold);
                this.columnFootnoteItalic = new global::System.Data.DataColumn("FootnoteItalic", typeof(bool), null, global::System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnFootnoteItalic);
                this.columnFootnoteColor = new global::System.Data.DataColumn("FootnoteColor", typeof(string), null, global::System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnFootnoteColor);
                this.columnFootnoteBackgroundColor = new global::System.Data.DataColumn("FootnoteBackgroundColor", typeof(string), null, global::System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnFootnoteBackgroundColor);
                this.columnMarginLeft = new global::System.Data.DataColumn("MarginLeft", typeof(decimal), null, global::System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnMarginLeft);
                this.columnMarginRight = new global::System.Data.DataColumn("MarginRight", typeof(decimal), null, global::System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnMarginRight);
                this.columnMarginTop = new global::System.Data.DataColumn("MarginTop", typeof(decimal), null, global::System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnMarginTop);
                this.columnMarginBottom = new global::System.Data.DataColumn("MarginBottom", typeof(decimal), null, global::System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnMarginBottom);
                this.columnPaperWidth = new global::System.Data.DataColumn("PaperWidth", typeof(decimal), null, global::System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnPaperWidth);
                this.columnPaperHeight = new global::System.Data.DataColumn("PaperHeight", typeof(decimal), null, global::System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnPaperHeight);
                this.columnOrientation = new global::System.Data.DataColumn("Orientation", typeof(string), null, global::System.Data.MappingType.Attribute);
                base.Columns.Add(this.columnOrientation);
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
                this.columnMarginLeft.Namespace = "";
                this.columnMarginRight.Namespace = "";
                this.columnMarginTop.Namespace = "";
                this.columnMarginBottom.Namespace = "";
                this.columnPaperWidth.Namespace = "";
                this.columnPaperHeight.Namespace = "";
                this.columnOrientation.Namespace = "";
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public FormatRow NewFormatRow() {
                return ((FormatRow)(this.NewRow()));
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            protected override global::System.Data.DataRow NewRowFromBuilder(global::System.Data.DataRowBuilder builder) {
                return new FormatRow(builder);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            protected override global::System.Type GetRowType() {
                return typeof(FormatRow);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            protected override void OnRowChanged(global::System.Data.DataRowChangeEventArgs e) {
                base.OnRowChanged(e);
                if ((this.FormatRowChanged != null)) {
                    this.FormatRowChanged(this, new FormatRowChangeEvent(((FormatRow)(e.Row)), e.Action));
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            protected override void OnRowChanging(global::System.Data.DataRowChangeEventArgs e) {
                base.OnRowChanging(e);
                if ((this.FormatRowChanging != null)) {
                    this.FormatRowChanging(this, new FormatRowChangeEvent(((FormatRow)(e.Row)), e.Action));
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            protected override void OnRowDeleted(global::System.Data.DataRowChangeEventArgs e) {
                base.OnRowDeleted(e);
                if ((this.FormatRowDeleted != null)) {
                    this.FormatRowDeleted(this, new FormatRowChangeEvent(((FormatRow)(e.Row)), e.Action));
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            protected override void OnRowDeleting(global::System.Data.DataRowChangeEventArgs e) {
                base.OnRowDeleting(e);
                if ((this.FormatRowDeleting != null)) {
                    this.FormatRowDeleting(this, new FormatRowChangeEvent(((FormatRow)(e.Row)), e.Action));
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void RemoveFormatRow(FormatRow row) {
                this.Rows.Remove(row);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public static global::System.Xml.Schema.XmlSchemaComplexType GetTypedTableSchema(global::System.Xml.Schema.XmlSchemaSet xs) {
                global::System.Xml.Schema.XmlSchemaComplexType type = new global::System.Xml.Schema.XmlSchemaComplexType();
                global::System.Xml.Schema.XmlSchemaSequence sequence = new global::System.Xml.Schema.XmlSchemaSequence();
                Doc ds = new Doc();
                xs.Add(ds.GetSchemaSerializable());
                global::System.Xml.Schema.XmlSchemaAny any1 = new global::System.Xml.Schema.XmlSchemaAny();
                any1.Namespace = "http://www.w3.org/2001/XMLSchema";
                any1.MinOccurs = new decimal(0);
                any1.MaxOccurs = decimal.MaxValue;
                any1.ProcessContents = global::System.Xml.Schema.XmlSchemaContentProcessing.Lax;
                sequence.Items.Add(any1);
                global::System.Xml.Schema.XmlSchemaAny any2 = new global::System.Xml.Schema.XmlSchemaAny();
                any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1";
                any2.MinOccurs = new decimal(1);
                any2.ProcessContents = global::System.Xml.Schema.XmlSchemaContentProcessing.Lax;
                sequence.Items.Add(any2);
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
        public class FormatRow : global::System.Data.DataRow {
            
            private FormatDataTable tableFormat;
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            internal FormatRow(global::System.Data.DataRowBuilder rb) : 
                    base(rb) {
                this.tableFormat = ((FormatDataTable)(this.Table));
            }
            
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
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public decimal MarginLeft {
                get {
                    try {
                        return ((decimal)(this[this.tableFormat.MarginLeftColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'MarginLeft\' in table \'Format\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableFormat.MarginLeftColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public decimal MarginRight {
                get {
                    try {
                        return ((decimal)(this[this.tableFormat.MarginRightColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'MarginRight\' in table \'Format\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableFormat.MarginRightColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public decimal MarginTop {
                get {
                    try {
                        return ((decimal)(this[this.tableFormat.MarginTopColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'MarginTop\' in table \'Format\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableFormat.MarginTopColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public decimal MarginBottom {
                get {
                    try {
                        return ((decimal)(this[this.tableFormat.MarginBottomColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'MarginBottom\' in table \'Format\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableFormat.MarginBottomColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public decimal PaperWidth {
                get {
                    try {
                        return ((decimal)(this[this.tableFormat.PaperWidthColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'PaperWidth\' in table \'Format\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableFormat.PaperWidthColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public decimal PaperHeight {
                get {
                    try {
                        return ((decimal)(this[this.tableFormat.PaperHeightColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'PaperHeight\' in table \'Format\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableFormat.PaperHeightColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Orientation {
                get {
                    try {
                        return ((string)(this[this.tableFormat.OrientationColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Orientation\' in table \'Format\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableFormat.OrientationColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsTitleFontSizeNull() {
                return this.IsNull(this.tableFormat.TitleFontSizeColumn);
            }
            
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
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsMarginLeftNull() {
                return this.IsNull(this.tableFormat.MarginLeftColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetMarginLeftNull() {
                this[this.tableFormat.MarginLeftColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsMarginRightNull() {
                return this.IsNull(this.tableFormat.MarginRightColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetMarginRightNull() {
                this[this.tableFormat.MarginRightColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsMarginTopNull() {
                return this.IsNull(this.tableFormat.MarginTopColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetMarginTopNull() {
                this[this.tableFormat.MarginTopColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsMarginBottomNull() {
                return this.IsNull(this.tableFormat.MarginBottomColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetMarginBottomNull() {
                this[this.tableFormat.MarginBottomColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsPaperWidthNull() {
                return this.IsNull(this.tableFormat.PaperWidthColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetPaperWidthNull() {
                this[this.tableFormat.PaperWidthColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsPaperHeightNull() {
                return this.IsNull(this.tableFormat.PaperHeightColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetPaperHeightNull() {
                this[this.tableFormat.PaperHeightColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsOrientationNull() {
                return this.IsNull(this.tableFormat.OrientationColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetOrientationNull() {
                this[this.tableFormat.OrientationColumn] = global::System.Convert.DBNull;
            }
        }
        
        /// <summary>
        ///Row event argument class
        ///</summary>
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")]
        public class FormatRowChangeEvent : global::System.EventArgs {
            
            private FormatRow eventRow;

            private global::System.Data.DataRowAction eventAction;
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public FormatRowChangeEvent(FormatRow row, global::System.Data.DataRowAction action) {
                this.eventRow = row;
                this.eventAction = action;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public FormatRow Row {
                get {
                    return this.eventRow;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataRowAction Action {
                get {
                    return this.eventAction;
                }
            }
        }
        
        /// <summary>
        ///Represents the method that will handle the <see cref="FormatRowChangeEvent"/> event.
        ///</summary>
        public delegate void FormatRowChangeEventHandler(object sender, FormatRowChangeEvent e);
    }
}
