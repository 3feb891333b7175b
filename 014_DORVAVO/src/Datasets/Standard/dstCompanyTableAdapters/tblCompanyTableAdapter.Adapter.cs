namespace DORVAVO.Datasets.Standard.dstCompanyTableAdapters {

    /// <summary>
    /// The adapter of tblCompanyTableAdapter, mapped to the 2017-18 tblCompany.
    /// </summary>
    public partial class tblCompanyTableAdapter {

        private global::System.Data.SqlClient.SqlDataAdapter _adapter;

        protected internal global::System.Data.SqlClient.SqlDataAdapter Adapter {
            get {
                if ((this._adapter == null)) {
                    this._adapter = new global::System.Data.SqlClient.SqlDataAdapter();
                    global::System.Data.Common.DataTableMapping tableMapping = new global::System.Data.Common.DataTableMapping();
                    tableMapping.SourceTable = "Table";
                    tableMapping.DataSetTable = "tblCompany";
                    this._adapter.TableMappings.Add(tableMapping);
                }
                return this._adapter;
            }
        }
    }
}
