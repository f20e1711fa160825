/*
 * Collects advance-receipt register entries for a period, either by sending an XML export request
 * to the accounting server or by reading a preloaded DataSet. Without a DataSet,
 * GetAdvanceSaleRegistList builds and posts the request, parses the response XML taken from the
 * viewer form, keeps only entries whose BOEDATEUDF lies in the period, and reads each entry's
 * nested receipt details and tax lines. With a DataSet and the Tally-file import type, rows of the
 * VOUCHERXML table become registers, and DATA table rows with the same receipt number become their
 * details. Both paths fill the shared ObjLst field, which the entry method returns.
 */
using GSTEntity.Tally;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using TBUtility;
using TBUtility.My;

namespace TBUtility.Tally
{
	/// <summary>
	/// Callers normally use only GetAdvanceSaleRegistList; the private parsers depend on the fields
	/// it sets first.
	/// </summary>
	public class AdvanceRecieved : TallyBase
	{
		private DateTime _PeriodFrom;

		/// <summary>
		/// With _PeriodFrom, bounds both the request dates and the BOEDATEUDF check in loopobject.
		/// </summary>
		private DateTime _PeriodTo;

		/// <summary>
		/// When null or empty, buildRequestString fills it from getCurrentCompany before sending
		/// anything.
		/// </summary>
		public string CompanyName;

		/// <summary>
		/// Result list shared by both parse paths; the server path replaces it, while the DataSet
		/// path creates it only when null and otherwise appends.
		/// </summary>
		private List<AdvanceSaleRegister> ObjLst;

		/// <summary>
		/// A non-null value selects the DataSet path instead of a server request.
		/// </summary>
		private DataSet ds_Busy;

		private List<string> lst_LedgerName;

		private List<string> lst_StockItemName;

		private List<string> lst_StockItemHsnCode;

		private XmlDocument _xmlTallOfdataFile;

		/// <summary>
		/// Created in loopobject and reused by ParseXmltoListItem, so detail parsing only works
		/// after loopobject has mapped the UDF prefix.
		/// </summary>
		private XmlNamespaceManager _nsmgr;

		/// <summary>
		/// Written into the request's static variables through getStringToPutInXML.
		/// </summary>
		private string Global_GSTIN = "";

		/// <summary>
		/// Copy of the DATA table that ParseXmltoListItemFromDataset filters by receipt number.
		/// </summary>
		private DataTable VoucherXML;

		public AdvanceRecieved(string TallyPort, string TallyServer, string TPath) : base(TallyPort, TallyServer, TPath)
		{
		}

		public List<AdvanceSaleRegister> GetAdvanceSaleRegistList(DateTime PeriodFrom, DateTime PeriodTo, DataSet ds_Busy = null, int _DataImportType = 0, string nav_usertype = "", string NavisionType = "", string _Global_ELDABEX = "")
		{
			// Fields are stored before parsing because the request builder and both parsers read
			// them, not the arguments.
			this.ds_Busy = ds_Busy;
			_PeriodFrom = PeriodFrom;
			_PeriodTo = PeriodTo;
			Global_GSTIN = _Global_ELDABEX;
			List<AdvanceSaleRegister> objLst;
			if (this.ds_Busy == null)
			{
				// Holds the server reply on status 200 and is empty otherwise; it is passed on so
				// it can be saved with the response XML.
				string rqStr = buildRequestString();
				this.ParseXmltoList(rqStr);
				objLst = ObjLst;
			}
			else
			{
				// For any import type other than Import_Tally_File nothing is parsed, so the
				// returned list is whatever ObjLst already held, possibly null.
				this.ParseXmltoList(_DataImportType, nav_usertype, NavisionType);
				objLst = ObjLst;
			}
			return objLst;
		}

		private void ParseXmltoList(string rqStr)
		{
			ObjLst = new List<AdvanceSaleRegister>();
			// The parsed document comes from the viewer form, not from parsing rqStr here.
			XmlDocument responseXmlData = MyProject.Forms.frmXMLViewer.getResponseXmlData();
			MyProject.Forms.frmXMLViewer.saveResponseXml(responseXmlData, rqStr);
			loopobject(responseXmlData);
		}

		private string buildRequestString()
		{
			string empty = string.Empty;
			// If the current company is also blank, no request is posted and an empty string is
			// returned.
			if (CompanyName == null || "" == CompanyName)
			{
				CompanyName = getCurrentCompany();
			}
			if (!string.IsNullOrWhiteSpace(CompanyName))
			{
				// Dates are formatted as yyyyMMdd, the form the SVFROMDATE and SVTODATE variables
				// receive.
				string rqXML = getAdvanceRecivedExportRqBeforeJune(PeriodFrom: _PeriodFrom.ToString("yyyyMMdd"), PeriodTo: _PeriodTo.ToString("yyyyMMdd"));
				TallyResult tallyResult = postData(this, rqXML);
				if (tallyResult.status == 200)
				{
					empty = tallyResult.data;
				}
			}
			return empty;
		}

		/// <summary>
		/// Eight pieces are joined: pieces 4 and 6 are the dates placed between their tags, piece 2
		/// is the GSTIN text, and piece 0 carries the envelope start plus the optional header.
		/// </summary>
		private string getAdvanceRecivedExportRqBeforeJune(string PeriodFrom, string PeriodTo)
		{
			string text = "<ENVELOPE>";
			// The export header is added only when the main form asks for it.
			if (MyProject.Forms.frmmain.IncludeSecurityCFG_in_XML())
			{
				text += "<HEADER><TALLYREQUEST>Export Data</TALLYREQUEST></HEADER>";
			}
			string[] array = new string[8];
			array[0] = text;
			array[1] = "<BODY><IMPORTDATA><REQUESTDESC><REPORTNAME>SaleRegisterSYNERO</REPORTNAME><STATICVARIABLES>";
			array[2] = getStringToPutInXML(Global_GSTIN);
			array[3] = "<SVEXPORTFORMAT>XML (Data Interchange)</SVEXPORTFORMAT><SVFROMDATE>";
			array[4] = PeriodFrom;
			array[5] = "</SVFROMDATE><SVTODATE>";
			array[6] = PeriodTo;
			// BOEDateUDF is computed from the voucher date; loopobject later reads it back as
			// BOEDATEUDF for the period check.
			array[7] = "</SVTODATE>" +
				"<EXPLODEFLAG>Yes</EXPLODEFLAG>" +
				"<LANGUAGEID>33</LANGUAGEID>" +
				"</STATICVARIABLES>" +
				"</REQUESTDESC>" +
				"<REQUESTDATA>" +
				"<TALLYMESSAGE xmlns:UDF=\"TallyUDF\">" +
				"<COLLECTION NAME=\"SaleRegisterSYNERO\">" +
				"<TYPE>SaleRegister</TYPE>" +
				"<TABLEONLY>SaleRegister</TABLEONLY>" +
				"<BELONGSTO>No</BELONGSTO>" +
				"<COMPUTE>UsrCtName:$$WORD:@@F5:ENTERED,AccountingAllocations.2[1]</COMPUTE>" +
				"<COMPUTE>BOEDateUDF:$Date:VOUCHER:##SVFROMDATE</COMPUTE>" +
				"<COMPUTE>isInvoiceValid:$UsrPortCode:VOUCHER</COMPUTE>" +
				"<COMPUTE>Invno:$UsrCsName:VOUCHER</COMPUTE>" +
				"<ADDITIONFETCH>AllInventoryEntries.BASICRATEOFINVOICE,LEDGERENTRIES.GSTDETAILS.STATEWISEDETAILS.GSTRATEDETAILS</ADDITIONFETCH>" +
				"<FETCH>StatName,ORDERLINESTATUS,ORDERLINESTATUS.STURTLE</FETCH>" +
				"<FETCH>PATTERN,Company.SalesAccount,StockItem.Gstdetails.StatewiseDetails</FETCH>" +
				"<FETCH>Ledger.Gstdetails.StatewiseDetails</FETCH>" +
				"<FETCH>TaxUnitName,StockItem.TaxUnitName</FETCH>" +
				"<FILTER>isInvoiceValid</FILTER>" +
				"<FILTER>IsSalesRegisterValid</FILTER>" +
				"<FILTER>IsMastervalid</FILTER>" +
				"<FILTER>IsStockMasterValid</FILTER>" +
				"<FILTER>IsSYNERO</FILTER>" +
				"<FILTER>IsBackDatedStockItemFirst</FILTER>" +
				"</COLLECTION>" +
				"</TALLYMESSAGE>" +
				"</REQUESTDATA>" +
				"</IMPORTDATA>" +
				"</BODY>" +
				"</ENVELOPE>";
			text = string.Concat(array);
			return text;
		}

		/// <summary>
		/// A null document adds nothing; entries found are appended to ObjLst.
		/// </summary>
		private void loopobject(XmlDocument _xmlTallOfdataFile)
		{
			if (ObjLst == null)
			{
				ObjLst = new List<AdvanceSaleRegister>();
			}
			ArrayList arrayList = new ArrayList();
			try
			{
				if (_xmlTallOfdataFile != null)
				{
					XmlNodeList xmlNodeList = null;
					try
					{
						// The UDF prefix must be mapped to TallyUDF or the XPath cannot match; any
						// selection error is swallowed, leaving the node list null and no entries
						// added.
						_nsmgr = new XmlNamespaceManager(_xmlTallOfdataFile.NameTable);
						_nsmgr.AddNamespace("UDF", "TallyUDF");
						xmlNodeList = _xmlTallOfdataFile.SelectNodes("//UDF:SALEREGISTERGEPL.LIST", _nsmgr);
					}
					catch (Exception)
					{
					}
					if (xmlNodeList != null)
					{
						IEnumerator enumerator = default(IEnumerator);
						try
						{
							enumerator = xmlNodeList.GetEnumerator();
							while (enumerator.MoveNext())
							{
								XmlNode xmlNode = (XmlNode)enumerator.Current;
								// Empty list nodes produce no entry.
								if (xmlNode.InnerXml.Length <= 0)
								{
									continue;
								}
								// Entries without BOEDATEUDF, or whose date falls outside the
								// period, are skipped.
								if (xmlNode.SelectSingleNode("UDF:BOEDATEUDF", _nsmgr) == null || !dateRangeCheck(_PeriodFrom, _PeriodTo, getDatefromDetail(getValueFromTag(this, xmlNode, "BOEDATEUDF", null)).ToString()))
								{
									continue;
								}
								AdvanceSaleRegister item = new AdvanceSaleRegister();
								string valueFromTag = getValueFromTag(this, xmlNode, "GROUPINVOICENUMBER", null);
								if (!arrayList.Contains(valueFromTag))
								{
									item.ownerInvoice.invoiceNumber = getValueFromTag(this, xmlNode, "BILLNO", null);
									item.ownerInvoice.issueDate = GetValidDate(getValueFromTag(this, xmlNode, "BOEDATEUDF", null));
									item.ownerInvoice.organisationGstin = getValueFromTag(this, xmlNode, "LEDGERGSTREGISTRATIONNUMBER", null);
									item.ownerInvoice.invoiceValue = getValueFromTag(this, xmlNode, "INVOICEVALUE", null);
									item.ownerInvoice.billToPlace = getValueFromTag(this, xmlNode, "PLACEOFSUPPLY", null);
									if (item.ownerInvoice.billToPlace.ToString().Trim().Contains(",") && item.ownerInvoice.billToPlace.ToString().Trim() == "")
									{
										item.ownerInvoice.billToPlace = "7000";
									}
									else
									{
										item.ownerInvoice.billToPlace = getValueFromTag(this, xmlNode, "ADVANCERCPTSTATE", null);
									}
									// A blank registration type falls back to the billToPlace
									// value set just above.
									item.ownerInvoice.invoiceType = getValueFromTag(this, xmlNode, "LEDGERGSTREGISTRATIONTYPE", null);
									if (item.ownerInvoice.invoiceType.ToString().Trim() == "")
									{
										item.ownerInvoice.invoiceType = item.ownerInvoice.billToPlace;
									}
									// When INVOICEVALUE is blank, the inner text of the first
									// STATEWISEDETAILS.LIST node under the entry is used instead.
									if (item.ownerInvoice.invoiceValue.ToString().Trim() == "")
									{
										XmlNode singleNodeByFullPath = getSingleNodeByFullPath(xmlNode, "STATEWISEDETAILS.LIST", _nsmgr);
										if (singleNodeByFullPath != null)
										{
											item.ownerInvoice.invoiceValue = GetValidCharValue(singleNodeByFullPath.InnerText);
										}
									}
									// Detail parsing reuses _nsmgr from this method.
									item.dividentItemDetail = ParseXmltoListItem(xmlNode);
									ObjLst.Add(item);
								}
							}
						}
						finally
						{
							// Manual equivalent of foreach disposal for the non-generic
							// enumerator.
							IDisposable disposable = enumerator as IDisposable;
							if (disposable != null)
							{
								disposable.Dispose();
							}
						}
					}
				}
			}
			catch (Exception)
			{
				// Rethrowing keeps the original stack; unlike node selection, failures while
				// reading entries reach the caller.
				throw;
			}
		}

		/// <summary>
		/// Each ADVANCERRCIPTDETAILSGEPF descendant with non-blank text becomes one detail holding
		/// its receipt document and amount, then its ADVANCADJUSTTAXDETAILSGEPUF lines fill rate
		/// and amount by tax class.
		/// </summary>
		private List<AdvanceSaleItemDetail> ParseXmltoListItem(XmlNode objNodeTally)
		{
			List<AdvanceSaleItemDetail> list = new List<AdvanceSaleItemDetail>();
			XmlNodeList xmlNodeList = objNodeTally.SelectNodes(".//UDF:ADVANCERRCIPTDETAILSGEPF", _nsmgr);
			if (xmlNodeList != null)
			{
				IEnumerator enumerator = default(IEnumerator);
				try
				{
					enumerator = xmlNodeList.GetEnumerator();
					while (enumerator.MoveNext())
					{
						XmlNode xmlNode = (XmlNode)enumerator.Current;
						if (xmlNode.InnerText.Trim().Length > 0)
						{
							AdvanceSaleItemDetail advanceSaleItemDetail = new AdvanceSaleItemDetail();
							advanceSaleItemDetail.advanceReciptNumber = GetValidCharValue(getValueFromTag(this, xmlNode, "ADVANCERCPTDOCUMENT", null));
							advanceSaleItemDetail.advanceSaleAmount = getConvertedIntValue(getValueFromTag(this, xmlNode, "ADVANCERCPTAMOUNT", null));
							advanceSaleItemDetail.recordNo = 1;
							IEnumerator enumerator2 = default(IEnumerator);
							try
							{
								enumerator2 = xmlNode.SelectNodes(".//UDF:ADVANCADJUSTTAXDETAILSGEPUF", _nsmgr).GetEnumerator();
								while (enumerator2.MoveNext())
								{
									XmlNode xmlNode2 = (XmlNode)enumerator2.Current;
									if (xmlNode2 == null)
									{
										continue;
									}
									// The class is trimmed and upper-cased before comparison;
									// CGST, SGST, UTGSTTX and IGST fill the cgst, sgst, cess and
									// igst fields respectively, other classes are ignored, and a
									// later line of the same class overwrites an earlier one.
									if (getStringTypeObj.getTrimedUperValue(GetValidCharValue(getValueFromTag(this, xmlNode2, "ADVTAXCLASS", null))) == getStringTypeObj.GetStringTypeValue("CGST"))
									{
										advanceSaleItemDetail.cgstRatePercentage = getConvertedIntValue(getValueFromTag(this, xmlNode2, "ADVTAXRATE", null));
										advanceSaleItemDetail.cgstRateamountPayable = getConvertedIntValue(getValueFromTag(this, xmlNode2, "ADVANCERCPTAMOUNT", null));
									}
									else if (getStringTypeObj.getTrimedUperValue(GetValidCharValue(getValueFromTag(this, xmlNode2, "ADVTAXCLASS", null))) == getStringTypeObj.GetStringTypeValue("SGST"))
									{
										advanceSaleItemDetail.sgstRatePercentage = getConvertedIntValue(getValueFromTag(this, xmlNode2, "ADVTAXRATE", null));
										advanceSaleItemDetail.sgstRateamountPayable = getConvertedIntValue(getValueFromTag(this, xmlNode2, "ADVANCERCPTAMOUNT", null));
									}
									else if (getStringTypeObj.getTrimedUperValue(GetValidCharValue(getValueFromTag(this, xmlNode2, "ADVTAXCLASS", null))) == getStringTypeObj.GetStringTypeValue("UTGSTTX"))
									{
										advanceSaleItemDetail.cessPercentage = getConvertedIntValue(getValueFromTag(this, xmlNode2, "ADVTAXRATE", null));
										advanceSaleItemDetail.cesspayable = getConvertedIntValue(getValueFromTag(this, xmlNode2, "ADVANCERCPTAMOUNT", null));
									}
									else if (getStringTypeObj.getTrimedUperValue(GetValidCharValue(getValueFromTag(this, xmlNode2, "ADVTAXCLASS", null))) == getStringTypeObj.GetStringTypeValue("IGST"))
									{
										advanceSaleItemDetail.igstRatePercentage = getConvertedIntValue(getValueFromTag(this, xmlNode2, "ADVTAXRATE", null));
										advanceSaleItemDetail.igstRateamountPayable = getConvertedIntValue(getValueFromTag(this, xmlNode2, "ADVANCERCPTAMOUNT", null));
									}
								}
							}
							finally
							{
								IDisposable disposable = enumerator2 as IDisposable;
								if (disposable != null)
								{
									disposable.Dispose();
								}
							}
							list.Add(advanceSaleItemDetail);
						}
					}
				}
				finally
				{
					IDisposable disposable2 = enumerator as IDisposable;
					if (disposable2 != null)
					{
						disposable2.Dispose();
					}
				}
			}
			return list;
		}

		/// <summary>
		/// Only Import_Tally_File is handled; both the DATA and VOUCHERXML tables must exist, or an
		/// exception is raised and rethrown.
		/// </summary>
		private void ParseXmltoList(int _DataImportType = 0, string nav_usertype = "", string NavisionType = "")
		{
			if (_DataImportType == (int)DataImportType.Import_Tally_File)
			{
				try
				{
					if (ObjLst == null)
					{
						ObjLst = new List<AdvanceSaleRegister>();
					}
					ArrayList arrayList = new ArrayList();
					VoucherXML = ds_Busy.Tables["DATA"].Copy();
					DataRow[] array = ds_Busy.Tables["VOUCHERXML"].Select("VOUCHER");
					int num = 0;
					while (true)
					{
						if (num >= array.Length)
						{
							break;
						}
						DataRow dataRow = array[num];
						string valueFromTag = GetValidCharValue(dataRow["GROUPINVOICENUMBER"]);
						if (!arrayList.Contains(valueFromTag))
						{
							AdvanceSaleRegister advanceSaleRegister = new AdvanceSaleRegister();
							// VCGSTBOEDATE is parsed to a DateTime and reformatted as dd/MM/yyyy
							// for GetValidDate; an unparseable value throws a FormatException.
							DateTime result = Convert.ToDateTime(GetValidCharValue(GetValidCharValue(getStringToPutInXML(dataRow["VCGSTBOEDATE"]))));
							advanceSaleRegister.ownerInvoice.issueDate = GetValidDate(result.ToString("dd/MM/yyyy"));
							// The register is passed by reference so the detail reader can also
							// fill its invoice header fields.
							advanceSaleRegister.dividentItemDetail = ParseXmltoListItemFromDataset(GetValidCharValue(dataRow["GROUPINVOICENUMBER"]), ref advanceSaleRegister);
							ObjLst.Add(advanceSaleRegister);
						}
						num++;
					}
				}
				catch (Exception)
				{
					throw;
				}
			}
		}

		/// <summary>
		/// Returns one detail per VoucherXML row whose PATRCP_NO matches, or an empty list when
		/// none match.
		/// </summary>
		private List<AdvanceSaleItemDetail> ParseXmltoListItemFromDataset(string invoiceNumber, ref AdvanceSaleRegister advanceRegister)
		{
			List<AdvanceSaleItemDetail> list = new List<AdvanceSaleItemDetail>();
			// Single quotes are doubled so the value stays a valid filter literal, e.g. O'B
			// becomes 'O''B'; a null number is treated as empty.
			DataRow[] array = VoucherXML.Select("PATRCP_NO='" + (invoiceNumber ?? "").Replace("'", "''") + "'");
			int num = 0;
			while (true)
			{
				if (num >= array.Length)
				{
					break;
				}
				DataRow dataRow = array[num];
				int num3 = 1;
				AdvanceSaleItemDetail advanceSaleItemDetail = new AdvanceSaleItemDetail();
				advanceSaleItemDetail.advanceSaleAmount = getConvertedIntValue(dataRow["PATAMT"]);
				advanceSaleItemDetail.advanceReciptNumber = GetValidCharValue(dataRow["PATRCP_NO"]);
				advanceSaleItemDetail.hsnCode = GetValidCharValue(dataRow["STKUNIT"]);
				if (advanceSaleItemDetail.hsnCode == "NOS")
				{
					advanceSaleItemDetail.hsnCode = "First Hit";
				}
				else
				{
					advanceSaleItemDetail.hsnCode = "NOS";
				}
				// Column names are used exactly as they appear in the DATA table.
				advanceSaleItemDetail.sgstRateamountPayable = getConvertedIntValue(dataRow["dglA8"]);
				advanceSaleItemDetail.sgstRatePercentage = getConvertedIntValue(dataRow["12"]);
				advanceSaleItemDetail.cgstRateamountPayable = getConvertedIntValue(dataRow["1c"]);
				advanceSaleItemDetail.cgstRatePercentage = getConvertedIntValue(dataRow["r2"]);
				advanceSaleItemDetail.cesspayable = getConvertedIntValue(dataRow["mpzv"]);
				advanceSaleItemDetail.cessPercentage = getConvertedIntValue(dataRow["ry"]);
				advanceSaleItemDetail.recordNo = 1;
				if (num3 == 1)
				{
					// Each matching row writes its PATRCP_NO here, so with several rows the last
					// one remains.
					advanceRegister.ownerInvoice.invoiceType = GetValidCharValue(dataRow["PATRCP_NO"]);
				}
				// Header fields are overwritten only when chkCountry accepts the current
				// organisationGstin, which earlier rows may already have replaced.
				if (MyProject.Forms.frmmain.chkCountry(advanceRegister.ownerInvoice.organisationGstin))
				{
					advanceRegister.ownerInvoice.organisationGstin = GetValidCharValue(dataRow["MNGDSTATENAME"]);
					advanceRegister.ownerInvoice.invoiceValue = GetValidCharValue(dataRow["CSTMR_NAME"]);
					advanceRegister.ownerInvoice.billToPlace = GetValidCharValue(dataRow["CLLC_NO"]);
					// Joins PATRCP_DT and RTL_AMT with a hyphen, e.g. "X" and "250" give "X-250".
					advanceRegister.ownerInvoice.invoiceNumber = GetValidCharValue(string.Concat(dataRow["PATRCP_DT"], "-", dataRow["RTL_AMT"]));
				}
				list.Add(advanceSaleItemDetail);
				num++;
			}
			return list;
		}
	}
}
