// Stand-in for COM ADO (ADODB), which is not served: a client-side Recordset over an in-memory DataTable,
// with the members and enum values (ADO's own numbers) that the add-in names.
using System;
using System.Data;

namespace ADODB
{
    public enum CursorLocationEnum { adUseServer = 2, adUseClient = 3 }
    public enum CursorTypeEnum { adOpenForwardOnly = 0 }
    public enum LockTypeEnum { adLockOptimistic = 3 }
    public enum FieldAttributeEnum { adFldUnspecified = -1, adFldIsNullable = 0x20 }

    public enum DataTypeEnum
    {
        adSmallInt = 2, adInteger = 3, adSingle = 4, adDouble = 5, adCurrency = 6, adDate = 7, adBoolean = 11,
        adTinyInt = 16, adUnsignedTinyInt = 17, adUnsignedSmallInt = 18, adUnsignedInt = 19, adBigInt = 20,
        adUnsignedBigInt = 21, adChar = 129, adVarChar = 200,
    }

    public class Field
    {
        private readonly Recordset _recordset;
        private readonly DataColumn _column;

        private readonly bool _nullable;

        internal Field(Recordset recordset, DataColumn column, DataTypeEnum type, int definedSize, bool nullable)
        {
            _recordset = recordset; _column = column; Type = type; DefinedSize = definedSize; _nullable = nullable;
        }

        public string Name => _column.ColumnName;
        public DataTypeEnum Type { get; }
        public int DefinedSize { get; }

        /// <summary>The value of this field in the current record.</summary>
        public object Value
        {
            get { return _recordset.CurrentRow[_column]; }
            set
            {
                // Only nullability is checked: any value is stored as given, without the
                // conversion to Type or the DefinedSize check that ADO makes.
                if ((value == null || value is DBNull) && !_nullable) throw new InvalidOperationException("Field " + Name + " is not nullable.");
                _recordset.CurrentRow[_column] = value ?? DBNull.Value;
            }
        }
    }

    public class Fields
    {
        private readonly Recordset _recordset;
        private readonly System.Collections.Generic.List<Field> _fields = new System.Collections.Generic.List<Field>();

        internal Fields(Recordset recordset) { _recordset = recordset; }

        public int Count => _fields.Count;

        /// <summary>A field by 0-based position or by name.</summary>
        public Field this[object index] =>
            index is string name ? _fields.Find(f => string.Equals(f.Name, name, StringComparison.OrdinalIgnoreCase)) : _fields[Convert.ToInt32(index)];

        public void Append(string name, DataTypeEnum type, int definedSize = 0, FieldAttributeEnum attrib = FieldAttributeEnum.adFldUnspecified, object fieldValue = null)
        {
            if (_recordset.IsOpen) throw new InvalidOperationException("Fields can't be appended to an open Recordset.");
            var nullable = attrib != FieldAttributeEnum.adFldUnspecified && (attrib & FieldAttributeEnum.adFldIsNullable) != 0;
            _fields.Add(new Field(_recordset, _recordset.Table.Columns.Add(name, typeof(object)), type, definedSize, nullable));
        }
    }

    public class Recordset
    {
        private int _position = -1;

        public Recordset() { Fields = new Fields(this); }

        internal DataTable Table { get; } = new DataTable();
        internal bool IsOpen { get; private set; }

        internal DataRow CurrentRow
        {
            get
            {
                if (_position < 0 || _position >= Table.Rows.Count) throw new InvalidOperationException("There is no current record.");
                return Table.Rows[_position];
            }
        }

        public CursorLocationEnum CursorLocation { get; set; } = CursorLocationEnum.adUseServer;
        public Fields Fields { get; }

        /// <summary>Opens the records built in memory (no Source or connection).</summary>
        public void Open(object Source = null, object ActiveConnection = null, CursorTypeEnum CursorType = CursorTypeEnum.adOpenForwardOnly,
            LockTypeEnum LockType = LockTypeEnum.adLockOptimistic, int Options = 0)
        {
            // All arguments are ignored, so a Source or ActiveConnection runs no query, unlike
            // ADO; the only records are those AddNew builds.
            IsOpen = true;
        }

        /// <summary>Adds an empty record and makes it current.</summary>
        public void AddNew()
        {
            if (!IsOpen) throw new InvalidOperationException("The Recordset is not open.");
            var row = Table.NewRow();
            foreach (DataColumn column in Table.Columns) row[column] = DBNull.Value;
            Table.Rows.Add(row);
            _position = Table.Rows.Count - 1;
        }
    }
}
