/*
 * Holds the audited GSTR9C data as one object. It carries the strings gstin, fp, act_name and
 * isauditor, plus one nested object for each table from table5 to table16 and one for add_liab.
 * Each of table6, table8, table10, table13 and table15 pairs a list of Rsn with a list of Error,
 * so problems can be read table by table. An ErrorReport carries this object as audited_data.
 * There is no constructor and no logic, so every field stays null until its setter is called.
 */
namespace ELDABEX.API.GSTR9C
{
  /// <summary>
  /// Represents GSTR9C -AuditedData data.
  /// </summary>
  public class AuditedData
    {
    private Table5 _table5;
    private Table14 _table14;
    private string _act_name;
    private Table16 _table16;
    private string _fp;
    /// <summary>
    /// This flag is held as text, and nothing converts or checks it, so any string that is set is
    /// returned unchanged.
    /// </summary>
    private string _isauditor;
    private string _gstin;
    private Table9 _table9;
    private Table7 _table7;
    private Table11 _table11;
    private Table12 _table12;
    private AddLiab _add_liab;
    private Table6 _table6;
    private Table8 _table8;
    private Table10 _table10;
    private Table13 _table13;
    private Table15 _table15;

        /// <summary>
        /// Each property only reads or writes its backing field. Nothing checks that a table is
        /// present, so a reader must expect null for any table that was never assigned.
        /// </summary>
        public Table5 table5
        {
            get { return _table5; }
            set { _table5 = value; }
        }
        public Table14 table14
        {
            get { return _table14; }
            set { _table14 = value; }
        }
        public string act_name
        {
            get { return _act_name; }
            set { _act_name = value; }
        }
        public Table16 table16
        {
            get { return _table16; }
            set { _table16 = value; }
        }
        public string fp
        {
            get { return _fp; }
            set { _fp = value; }
        }
        public string isauditor
        {
            get { return _isauditor; }
            set { _isauditor = value; }
        }
        public string gstin
        {
            get { return _gstin; }
            set { _gstin = value; }
        }
        public Table9 table9
        {
            get { return _table9; }
            set { _table9 = value; }
        }
        public Table7 table7
        {
            get { return _table7; }
            set { _table7 = value; }
        }
        public Table11 table11
        {
            get { return _table11; }
            set { _table11 = value; }
        }
        public Table12 table12
        {
            get { return _table12; }
            set { _table12 = value; }
        }
        public AddLiab add_liab
        {
            get { return _add_liab; }
            set { _add_liab = value; }
        }
        public Table6 table6
        {
            get { return _table6; }
            set { _table6 = value; }
        }
        public Table8 table8
        {
            get { return _table8; }
            set { _table8 = value; }
        }
        public Table10 table10
        {
            get { return _table10; }
            set { _table10 = value; }
        }
        public Table13 table13
        {
            get { return _table13; }
            set { _table13 = value; }
        }
        public Table15 table15
        {
            get { return _table15; }
            set { _table15 = value; }
        }
    }
}
