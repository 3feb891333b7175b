// Stand-in for the ADO 2.x COM library (ADODB): Recordset backed by a DataTable that a
// SqlDataAdapter fills (a client cursor, so RecordCount holds after Open). A recordset opened
// with a lock other than read-only writes its changed row back with Update.
using System;
using System.Data;
using System.Data.SqlClient;

namespace ADODB
{
    public class Recordset
    {
        private DataTable mdtRecords;
        private SqlDataAdapter mobjAdapter;
        private int mintPosition;

        public CursorLocationEnum CursorLocation { get; set; } = CursorLocationEnum.adUseServer;
        public CursorTypeEnum CursorType { get; set; } = CursorTypeEnum.adOpenForwardOnly;
        public LockTypeEnum LockType { get; set; } = LockTypeEnum.adLockReadOnly;
        public Fields Fields { get; private set; }

        public Field this[object Index]
        {
            get { return Fields[Index]; }
        }

        public void Open(object Source = null, object ActiveConnection = null, CursorTypeEnum CursorType = CursorTypeEnum.adOpenUnspecified,
            LockTypeEnum LockType = LockTypeEnum.adLockUnspecified)
        {
            var objCommand = Source as Command ?? new Command { ActiveConnection = (Connection)ActiveConnection, CommandText = (string)Source };
            if (CursorType != CursorTypeEnum.adOpenUnspecified) this.CursorType = CursorType;
            if (LockType != LockTypeEnum.adLockUnspecified) this.LockType = LockType;

            var objTable = new DataTable();
            SqlCommand objSqlCommand = objCommand.CreateSqlCommand();
            var objAdapter = new SqlDataAdapter(objSqlCommand);
            if (this.LockType != LockTypeEnum.adLockReadOnly)
            {
                objAdapter.MissingSchemaAction = MissingSchemaAction.AddWithKey;
                new SqlCommandBuilder(objAdapter);
            }
            objAdapter.Fill(objTable);
            objCommand.CopyOutputValues(objSqlCommand);
            Attach(objTable, objAdapter);
        }

        internal void Attach(DataTable objTable, SqlDataAdapter objAdapter)
        {
            mdtRecords = objTable;
            mobjAdapter = objAdapter;
            mintPosition = 0;
            Fields = new Fields(this, objTable.Columns);
        }

        private DataTable Records
        {
            get { return mdtRecords ?? throw AdoError.Raise(ErrorValueEnum.adErrObjectClosed, "Operation is not allowed when the object is closed."); }
        }

        public bool BOF
        {
            get { return mintPosition < 0 || Records.Rows.Count == 0; }
        }

        public bool EOF
        {
            get { return mintPosition >= Records.Rows.Count; }
        }

        public int State
        {
            get { return mdtRecords == null ? (int)ObjectStateEnum.adStateClosed : (int)ObjectStateEnum.adStateOpen; }
        }

        public int RecordCount
        {
            get { return Records.Rows.Count; }
        }

        public void MoveFirst()
        {
            mintPosition = 0;
        }

        public void MoveNext()
        {
            mintPosition++;
        }

        public void MoveLast()
        {
            mintPosition = Records.Rows.Count - 1;
        }

        public void Update()
        {
            mobjAdapter.Update(Records);
        }

        public void Close()
        {
            mdtRecords = null;
            mobjAdapter = null;
            Fields = null;
        }

        internal DataRow CurrentRow
        {
            get
            {
                if (BOF || EOF)
                    throw AdoError.Raise(ErrorValueEnum.adErrNoCurrentRecord, "Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.");
                return Records.Rows[mintPosition];
            }
        }
    }

    public class RecordsetClass : Recordset
    {
    }

    public class Fields
    {
        private readonly Recordset mobjRecordset;
        private readonly DataColumnCollection mcolColumns;

        internal Fields(Recordset objRecordset, DataColumnCollection colColumns)
        {
            mobjRecordset = objRecordset;
            mcolColumns = colColumns;
        }

        public int Count
        {
            get { return mcolColumns.Count; }
        }

        public Field this[object Index]
        {
            get
            {
                DataColumn objColumn = Index is string strName ? mcolColumns[strName]
                    : (uint)Convert.ToInt32(Index) < (uint)mcolColumns.Count ? mcolColumns[Convert.ToInt32(Index)] : null;
                if (objColumn == null)
                    throw AdoError.Raise(ErrorValueEnum.adErrItemNotFound, "Item cannot be found in the collection corresponding to the requested name or ordinal.");
                return new Field(mobjRecordset, objColumn);
            }
        }
    }

    public class Field
    {
        private readonly Recordset mobjRecordset;
        private readonly DataColumn mobjColumn;

        internal Field(Recordset objRecordset, DataColumn objColumn)
        {
            mobjRecordset = objRecordset;
            mobjColumn = objColumn;
        }

        public string Name
        {
            get { return mobjColumn.ColumnName; }
        }

        public object Value
        {
            get { return mobjRecordset.CurrentRow[mobjColumn]; }
            set
            {
                // As ADO does, text stored into a binary column is taken as its bytes.
                if (value is string strValue && mobjColumn.DataType == typeof(byte[])) value = System.Text.Encoding.Unicode.GetBytes(strValue);
                mobjRecordset.CurrentRow[mobjColumn] = value ?? DBNull.Value;
            }
        }
    }
}
