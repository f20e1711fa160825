/*
 * Fetches e-way data sets for one assessee, premise, financial year and month by building a query
 * text and passing it to the shared data-set runner. Each public method resets the LstQuery
 * dictionary, adds one entry whose text joins looked-up fragments with the four arguments, runs it
 * through DataSetQuery.ExecuteDataSet, and logs the outcome. The entry is added only when the
 * registered application data type equals one of two looked-up values. The two methods differ only
 * in the first fragment of the text.
 */
using GSTEntity;
using GSTUtility;
using Support;
using System;
using System.Collections.Generic;
using System.Data;
namespace GSTDALC
{
	public partial class GST_EwayOutwardSupply_DALC : BaseDALC
	{
		/// <summary>
		/// Holds the query entries for the call in progress. Each method replaces it before use, so
		/// no entry from an earlier call is carried over.
		/// </summary>
		private Dictionary<string, string> LstQuery;
		public GST_EwayOutwardSupply_DALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass)
		{
		}
		/// <summary>
		/// Returns the list data set for the given period and premise. If building or running the
		/// query throws, it returns the data set made at the start. Errors are logged, not
		/// rethrown, and webexception is passed by reference to the query runner.
		/// </summary>
		public DataSet GetDataEwaylist(long Assesseeid, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
		{
			DataSet dataSet = DataSetFactory.Create();
			this.LstQuery = DictionaryFactory.Create();
			try
			{
				// An entry is added only for the two matching data types. For any other type, the
				// dictionary keeps whatever DictionaryFactory.Create gave it and still goes to the
				// runner.
				if ((int)ApplicationRegistration_DALC.ApplicationDatatype == EncodedResourceLoader.GetInt32(62372))
				{
					Dictionary<string, string> columns = this.LstQuery;
					string columnKey = EncodedResourceLoaderSecondary.GetString(603240);
					// The array size and every slot position are looked up. Fragments and
					// arguments alternate: month, year, assessee, then premise.
					object[] parts = new object[EncodedResourceLoader.GetInt32(62376)];
					parts[EncodedResourceLoader.GetInt32(62380)] = EncodedResourceLoaderSecondary.GetString(603283);
					parts[EncodedResourceLoader.GetInt32(62384)] = MonthId;
					parts[EncodedResourceLoader.GetInt32(62388)] = EncodedResourceLoaderSecondary.GetString(603539);
					parts[EncodedResourceLoader.GetInt32(62392)] = Fyear;
					parts[EncodedResourceLoader.GetInt32(62396)] = EncodedResourceLoaderSecondary.GetString(603566);
					parts[EncodedResourceLoader.GetInt32(62400)] = Assesseeid;
					parts[EncodedResourceLoader.GetInt32(62404)] = EncodedResourceLoaderSecondary.GetString(603605);
					parts[EncodedResourceLoader.GetInt32(62408)] = PremiseId;
					// A null join result is stored as an empty string, so the entry's value is
					// never null.
					DictionaryWriter.Add(columns, columnKey, TextJoiner.Concat(parts) ?? "");
				}
				else if ((int)ApplicationRegistration_DALC.ApplicationDatatype == EncodedResourceLoader.GetInt32(62412))
				{
					// Adds the same fragments and arguments in the same order as the branch above.
					// Only the looked-up size and slot numbers differ.
					Dictionary<string, string> columns = this.LstQuery;
					string columnKey = EncodedResourceLoaderSecondary.GetString(603240);
					object[] parts = new object[EncodedResourceLoader.GetInt32(62416)];
					parts[EncodedResourceLoader.GetInt32(62420)] = EncodedResourceLoaderSecondary.GetString(603283);
					parts[EncodedResourceLoader.GetInt32(62424)] = MonthId;
					parts[EncodedResourceLoader.GetInt32(62428)] = EncodedResourceLoaderSecondary.GetString(603539);
					parts[EncodedResourceLoader.GetInt32(62432)] = Fyear;
					parts[EncodedResourceLoader.GetInt32(62436)] = EncodedResourceLoaderSecondary.GetString(603566);
					parts[EncodedResourceLoader.GetInt32(62440)] = Assesseeid;
					parts[EncodedResourceLoader.GetInt32(62444)] = EncodedResourceLoaderSecondary.GetString(603605);
					parts[EncodedResourceLoader.GetInt32(62448)] = PremiseId;
					DictionaryWriter.Add(columns, columnKey, TextJoiner.Concat(parts) ?? "");
				}
				// Runs every entry now in LstQuery. This replaces the data set made at the start.
				dataSet = DataSetQuery.ExecuteDataSet(this, this.LstQuery, ref webexception);
				// Logged only after the runner returns. The catch below logs a different message
				// plus the formatted exception.
				ActivityLogger.Log(this.BrasatiaError, EncodedResourceLoaderSecondary.GetString(1100));
			}
			catch (Exception ex)
			{
				ActivityLogger.Log(this.BrasatiaError, EncodedResourceLoaderSecondary.GetString(1009));
				ErrorLogger.Log(this.BrasatiaError, ExceptionFormatter.Format(ex));
			}
			return dataSet;
		}
		/// <summary>
		/// Follows the same flow as GetDataEwaylist, but the text starts with a different looked-up
		/// fragment, giving the monthly data set.
		/// </summary>
		public DataSet GetDataEwayMonthly(long Assesseeid, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
		{
			DataSet dataSet = DataSetFactory.Create();
			this.LstQuery = DictionaryFactory.Create();
			try
			{
				// Uses the same data-type gate as the list method, with its own looked-up
				// comparison values.
				if ((int)ApplicationRegistration_DALC.ApplicationDatatype == EncodedResourceLoader.GetInt32(62452))
				{
					Dictionary<string, string> columns = this.LstQuery;
					string columnKey = EncodedResourceLoaderSecondary.GetString(603240);
					object[] parts = new object[EncodedResourceLoader.GetInt32(62456)];
					parts[EncodedResourceLoader.GetInt32(62460)] = EncodedResourceLoaderSecondary.GetString(603642);
					parts[EncodedResourceLoader.GetInt32(62464)] = MonthId;
					parts[EncodedResourceLoader.GetInt32(62468)] = EncodedResourceLoaderSecondary.GetString(603539);
					parts[EncodedResourceLoader.GetInt32(62472)] = Fyear;
					parts[EncodedResourceLoader.GetInt32(62476)] = EncodedResourceLoaderSecondary.GetString(603566);
					parts[EncodedResourceLoader.GetInt32(62480)] = Assesseeid;
					parts[EncodedResourceLoader.GetInt32(62484)] = EncodedResourceLoaderSecondary.GetString(603605);
					parts[EncodedResourceLoader.GetInt32(62488)] = PremiseId;
					// Uses the same key lookup as the list method, so both methods write their
					// query under the same key.
					DictionaryWriter.Add(columns, columnKey, TextJoiner.Concat(parts) ?? "");
				}
				else if ((int)ApplicationRegistration_DALC.ApplicationDatatype == EncodedResourceLoader.GetInt32(62492))
				{
					Dictionary<string, string> columns = this.LstQuery;
					string columnKey = EncodedResourceLoaderSecondary.GetString(603240);
					object[] parts = new object[EncodedResourceLoader.GetInt32(62496)];
					parts[EncodedResourceLoader.GetInt32(62500)] = EncodedResourceLoaderSecondary.GetString(603642);
					parts[EncodedResourceLoader.GetInt32(62504)] = MonthId;
					parts[EncodedResourceLoader.GetInt32(62508)] = EncodedResourceLoaderSecondary.GetString(603539);
					parts[EncodedResourceLoader.GetInt32(62512)] = Fyear;
					parts[EncodedResourceLoader.GetInt32(62516)] = EncodedResourceLoaderSecondary.GetString(603566);
					parts[EncodedResourceLoader.GetInt32(62520)] = Assesseeid;
					parts[EncodedResourceLoader.GetInt32(62524)] = EncodedResourceLoaderSecondary.GetString(603605);
					parts[EncodedResourceLoader.GetInt32(62528)] = PremiseId;
					DictionaryWriter.Add(columns, columnKey, TextJoiner.Concat(parts) ?? "");
				}
				dataSet = DataSetQuery.ExecuteDataSet(this, this.LstQuery, ref webexception);
				ActivityLogger.Log(this.BrasatiaError, EncodedResourceLoaderSecondary.GetString(1100));
			}
			catch (Exception ex)
			{
				ActivityLogger.Log(this.BrasatiaError, EncodedResourceLoaderSecondary.GetString(1009));
				ErrorLogger.Log(this.BrasatiaError, ExceptionFormatter.Format(ex));
			}
			// Returns the runner's result, or the data set from the start if anything threw before
			// the runner's result was assigned.
			return dataSet;
		}
	}
}
