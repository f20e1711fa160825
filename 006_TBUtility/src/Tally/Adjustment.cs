/*
 * Turns the rows of a data set's SaleAdjustment table into AdjustmentRegister objects, each
 * holding the GSTIN, the taxable value, and the IGST, CGST and SGST rates and amounts. The public
 * method stores the data set and the period in fields and hands over to the private reader. The
 * reader fills a list that is kept on the instance. A null data set only shows a message, and rows
 * are read only for the Busy import type.
 */
using System;
using System.Collections.Generic;
using System.Xml;
using System.Data;
using GSTEntity.Tally;
using System.Windows.Forms;
using GSTUtility;
using System.Xml.Serialization;
using GSTEntity;
using GSTBLL;
namespace TBUtility.Tally
{
    public class Adjustment : TallyBase
    {
        DateTime FromDate;
        DateTime ToDate;
        public string CompanyName;
        private List<AdjustmentRegister> ListAdjustRegister =null;
        private DataSet ds;
        private List<string> RefInvNoList= null;
        private List<string> RefInvPosList=null;
        private List<string> RefInvList = null;
        private XmlDocument xmlDoc;
        private DataTable dt;

        public Adjustment(string TallyPort, string TallyServer, string TPath)
            : base(TallyPort, TallyServer, TPath)
        {
            
        }
        #region  "new Sales Adjustment"

        /// <summary>
        /// The returned list belongs to the instance and is never cleared, so calling twice with
        /// the same data set gives each row twice.
        /// </summary>
        public List<AdjustmentRegister> GetAdjustmentSaleRegistList(DateTime PeriodFrom, DateTime PeriodTo, DataSet ds_Busy = null, int _DataImportType=0, string nav_usertype="",string NavisionType="")
        {
            ds = ds_Busy;
            FromDate = PeriodFrom;
            ToDate = PeriodTo;

            if (ds == null)
                MessageBox.Show("There is no data in Tally. select Different Period");
            else
            {
                    GetAdjustmentSaleRegisterList(_DataImportType, nav_usertype, NavisionType);
            }
            // This is null when no rows were ever read on this instance, for example when the
            // first call had a null data set or a different import type.
            return ListAdjustRegister;
        }
        #endregion
        private void GetAdjustmentSaleRegisterList(int importType=0, string nav_usertype="",string NavisionType="")
        {
            // For any other import type nothing is read, and the list stays as it was.
            if (importType ==(int)DataImportType.Import_Busy)
            {
                try
                {
                    // The list is created only once, and later calls add to the same list.
                    if (ListAdjustRegister == null)
                        ListAdjustRegister = new List<AdjustmentRegister>();
                    // A missing SaleAdjustment table or a missing column makes the lookup throw,
                    // and the catch below passes that exception on to the caller.
                    foreach (DataRow saleinvn in ds.Tables["SaleAdjustment"].Rows)
                    {
                        AdjustmentRegister Register = AdjustmentRegister.CreateInstance();
                        Register.CompanyGSTIn = Convert.ToString(saleinvn["GSTIN"]);
                        Register.Tax.Amount.TaxableValue = Convert.ToDouble(saleinvn["TaxableValue"]);
                        Register.Tax.Rate.IGSTRate = Convert.ToDouble(saleinvn["IGSTRate"]);
                        Register.Tax.Amount.IGSTAmount = Convert.ToDouble(saleinvn["IGSTAmount"]);
                        Register.Tax.Rate.CGSTRate = Convert.ToDouble(saleinvn["CGSTRate"]);
                        Register.Tax.Amount.CGSTAmount = Convert.ToDouble(saleinvn["CGSTAmount"]);
                        Register.Tax.Rate.SGSTRate = Convert.ToDouble(saleinvn["SGSTRate"]);
                        Register.Tax.Amount.SGSTAmount = Convert.ToDouble(saleinvn["SGSTAmount"]);
                        ListAdjustRegister.Add(Register);
                    }
                }
                catch (Exception)
                {
                    throw;
                }
            }

        }

    }
}
