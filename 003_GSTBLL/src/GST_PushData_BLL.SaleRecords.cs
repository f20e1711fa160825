/*
 * Builds GST sale register data in memory, checks each sale line against a fixed series of rules,
 * and exchanges party and state data with a remote client. PushSaleRecord opens a new invoice
 * header for each unseen InvoiceNo/OriginalInvoiceNo key, first moving the pending invoice into
 * PartyChildren. PostSaleItem copies one sale line into ItemwiseSaleRecord, adds its amounts to
 * totals held by the caller, and calls ValidateSale while MasterId is still zero. The three Add
 * methods chain objects: an item goes into currentRecord, then the master goes into currentRecord,
 * then currentRecord goes into PartyChildren, and each one replaces the moved object with a new
 * instance. Party lookups fill shared fields such as ExistingPartyId and GstinNumber, which the
 * header and the validation read later.
 */
using System;
using System.Data;
using System.Globalization;
using System.IO;
using System.Windows.Forms;
using System.Xml;
using BrasatiaException;
using GSTEntity;
using GSTUtility;
using GSTDALC;
using Services;

namespace GSTBLL
{
	public partial class GST_PushData_BLL:bll_UtilFunction
	{
		/// <summary>
		/// Runs an ordered series of checks on one sale line, and the first check that fails
		/// returns its own configured code. Most checks use a ternary to pick one of two configured
		/// values, and the check fails when the picked value is zero. When every check passes, the
		/// final configured code is returned. The method also reads GstinNumber, FallbackName and
		/// monthId from instance state, so those fields must already hold the current invoice's
		/// values.
		/// </summary>
		private int ValidateSale(TransactionType tranType, GST_PushDataSale SeleRc)
		{
			// A blank SupplyType is replaced by a catalog default before it is converted, so a
			// blank field still gives a number that the later supply-type comparisons can use.
			String GSTINORUNREG = Utility.ConvertString(SeleRc.SupplyType);
			GSTINORUNREG = GSTINORUNREG != "" ? GSTINORUNREG : MessageCatalog.Get(24652);
			int SupplyType = Utility.ConvertInt(GSTINORUNREG);

			decimal CGSTRate = Utility.ConvertDecimal(SeleRc.CGSTRate);
			decimal SGSTRate = Utility.ConvertDecimal(SeleRc.SGSTRate);
			decimal IGSTRate = Utility.ConvertDecimal(SeleRc.IGSTRate);
			decimal CESSRate = Utility.ConvertDecimal(SeleRc.CESSRate);

			// The trimmed StateCode is parsed to an int. A zero, or a value equal to the
			// configured entry, picks one configured value, and any other number picks the other.
			if ((Utility.ConvertInt(Utility.ConvertString(SeleRc.StateCode).Trim()) == 0 || Utility.ConvertInt(Utility.ConvertString(SeleRc.StateCode).Trim()) == ConfigValues.Get(11904) ? ConfigValues.Get(11908) : ConfigValues.Get(11912)) == 0)
				return ConfigValues.Get(11916);

			// The ternary binds last and && binds before ||. The condition therefore reads as: the
			// first HSN test OR (the second HSN test AND the HSN converts to a non-zero long).
			if ((Utility.ConvertInt(SeleRc.HSNCode.Trim()) <= ConfigValues.Get(11920) || Utility.ConvertInt(SeleRc.HSNCode) <= ConfigValues.Get(11924) && Utility.ConvertLong(SeleRc.HSNCode) != 0L ? ConfigValues.Get(11928) : ConfigValues.Get(11932)) == 0)
				return ConfigValues.Get(11936);

			if ((SeleRc.TaxableValue > SeleRc.NetAmount ? ConfigValues.Get(11944) : ConfigValues.Get(11940)) == 0)
				return ConfigValues.Get(11948);

			if ((Utility.ConvertInt(Utility.ConvertString(SeleRc.InvoiceDate).Trim()) != ConfigValues.Get(11952) ? ConfigValues.Get(11960) : ConfigValues.Get(11956)) == 0)
				return ConfigValues.Get(11964);

			// This test is true only for a line with a non-zero supply type whose CGST, SGST and
			// IGST amounts add to zero. The CESS amount is not part of the sum.
			if ((Utility.ConvertDecimal(SeleRc.CGSTAmount) + Utility.ConvertDecimal(SeleRc.SGSTAmount) + Utility.ConvertDecimal(SeleRc.IGSTAmount) == 0 && SupplyType != 0 ? ConfigValues.Get(11972) : ConfigValues.Get(11968)) == 0)
				return ConfigValues.Get(11976);

			// The value is trimmed and upper-cased, so letter case and surrounding spaces do not
			// affect the match against the two catalog values.
			string goodsOrService = Utility.ConvertString(SeleRc.GoodsOrService).Trim().ToUpper();
			if ((goodsOrService == MessageCatalog.Get(24674) || goodsOrService == MessageCatalog.Get(24677) ? ConfigValues.Get(11980) : ConfigValues.Get(11984)) == 0)
				return ConfigValues.Get(11988);

			// DateTime.ParseExact throws on an unparseable date. The empty catch then skips the
			// month check, and validation carries on.
			try
			{
				// The date goes through ConvertLong and back to a string, so only its numeric form
				// is parsed, as an eight-digit year-month-day value in the invariant culture. An
				// invoice whose month number is greater than monthId returns a code here.
				DateTime invoiceDate = DateTime.ParseExact(Convert.ToString(Utility.ConvertLong(SeleRc.InvoiceDate)), "yyyyMMdd", CultureInfo.InvariantCulture);
				if (invoiceDate.Month > monthId)
					return ConfigValues.Get(11992);
			}
			catch (Exception)
			{
			}

			// An InvoiceType above the configured maximum stops validation at this point.
			if (Utility.ConvertInt(SeleRc.InvoiceType) > ConfigValues.Get(11996))
				return ConfigValues.Get(12000);

			// This test is true only when the taxable value is zero and the supply type equals one
			// configured value.
			if ((SeleRc.TaxableValue == 0 && SupplyType == ConfigValues.Get(12004) ? ConfigValues.Get(12012) : ConfigValues.Get(12008)) == 0)
				return ConfigValues.Get(12016);

			if ((SupplyType != ConfigValues.Get(12020) || GstinNumber != MessageCatalog.Get(24680) ? ConfigValues.Get(12024) : ConfigValues.Get(12028)) == 0)
				return ConfigValues.Get(12032);

			string reverseCharge = SeleRc.ReverseCharge.ToUpper();
			// The reverse-charge text is upper-cased before it is compared with the two catalog
			// values. A supply type at or below the configured bound selects the first value
			// whatever the text says.
			if ((SupplyType <= ConfigValues.Get(12036) || reverseCharge != MessageCatalog.Get(24662) && reverseCharge != MessageCatalog.Get(24655) ? ConfigValues.Get(12040) : ConfigValues.Get(12044)) == 0)
				return ConfigValues.Get(12048);

			string goodsType = SeleRc.GoodsOrService.ToUpper();
			// Here GoodsOrService is upper-cased but not trimmed, unlike the earlier goods/service
			// check. A positive Quantity selects the first value whatever the goods type is.
			if ((goodsType != MessageCatalog.Get(24677) && goodsType != MessageCatalog.Get(24685) || !(SeleRc.Quantity > 0) ? ConfigValues.Get(12052) : ConfigValues.Get(12056)) == 0)
				return ConfigValues.Get(12060);

			// The lower bound is exclusive and the upper bound inclusive. Inside this range the
			// test asks whether all four rates and all four amounts are non-zero together.
			if (SupplyType > ConfigValues.Get(12064) && SupplyType <= ConfigValues.Get(12068))
			{
				if ((CGSTRate != 0 && SGSTRate != 0 && IGSTRate != 0 && CESSRate != 0 && SeleRc.CGSTAmount != 0 && SeleRc.SGSTAmount != 0 && SeleRc.IGSTAmount != 0 && SeleRc.CESSAmount != 0 ? ConfigValues.Get(12072) : ConfigValues.Get(12076)) == 0)
					return ConfigValues.Get(12080);
			}

			// The CGST, SGST and IGST rates must each be non-negative and at or below their own
			// configured limit for the first value to be picked. The CESS rate is not
			// range-checked here.
			if ((CGSTRate <= ConfigValues.Get(12084) && CGSTRate >= 0 && SGSTRate <= ConfigValues.Get(12088) && SGSTRate >= 0 && IGSTRate <= ConfigValues.Get(12092) && IGSTRate >= 0 ? ConfigValues.Get(12096) : ConfigValues.Get(12100)) == 0)
				return ConfigValues.Get(12104);

			// GstinNumber holds the state value that PushSaleRecord chose for the invoice. This
			// check and the next one compare it with FallbackName to decide which tax columns must
			// be filled.
			if ((GstinNumber != FallbackName || CGSTRate != 0 && Utility.ConvertDecimal(SeleRc.CGSTAmount) != 0 || SupplyType >= ConfigValues.Get(12108) ? ConfigValues.Get(12112) : ConfigValues.Get(12116)) == 0)
				return ConfigValues.Get(12120);

			if ((GstinNumber == FallbackName || SGSTRate != 0 && Utility.ConvertDecimal(SeleRc.SGSTAmount) != 0 && IGSTRate != 0 && Utility.ConvertDecimal(SeleRc.IGSTAmount) != 0 ? ConfigValues.Get(12124) : ConfigValues.Get(12128)) == 0)
				return ConfigValues.Get(12132);

			if (CGSTRate > 0)
			{
				// For each tax with a positive rate, TaxableValue × rate ÷ the configured divisor,
				// minus the stored amount, must lie between the configured upper and lower limits.
				// For example, a taxable value of 1000 at rate 9 gives 9000 before the division,
				// and then the line's CGSTAmount is subtracted. A zero rate skips that tax's
				// check.
				if (SeleRc.TaxableValue * CGSTRate / ConfigValues.Get(12136) - SeleRc.CGSTAmount > ConfigValues.Get(12140) ||
					SeleRc.TaxableValue * CGSTRate / ConfigValues.Get(12144) - SeleRc.CGSTAmount < ConfigValues.Get(12148))
					return ConfigValues.Get(12152);
			}
			if (SGSTRate > 0)
			{
				if (SeleRc.TaxableValue * SGSTRate / ConfigValues.Get(12156) - SeleRc.SGSTAmount > ConfigValues.Get(12160) ||
					SeleRc.TaxableValue * SGSTRate / ConfigValues.Get(12164) - SeleRc.SGSTAmount < ConfigValues.Get(12168))
					return ConfigValues.Get(12172);
			}
			if (IGSTRate > 0)
			{
				if (SeleRc.TaxableValue * IGSTRate / ConfigValues.Get(12176) - SeleRc.IGSTAmount > ConfigValues.Get(12180) ||
					SeleRc.TaxableValue * IGSTRate / ConfigValues.Get(12184) - SeleRc.IGSTAmount < ConfigValues.Get(12188))
					return ConfigValues.Get(12192);
			}
			if (CESSRate > 0)
			{
				if (SeleRc.TaxableValue * CESSRate / ConfigValues.Get(12196) - SeleRc.CESSAmount > ConfigValues.Get(12200) ||
					SeleRc.TaxableValue * CESSRate / ConfigValues.Get(12204) - SeleRc.CESSAmount < ConfigValues.Get(12208))
					return ConfigValues.Get(12212);
			}

			// While PlaceOfSupply is empty, GstinNumber stands in for it, which matches how
			// PushSaleRecord fills Place_Of_Supply. The blocks for a non-empty place compare
			// PlaceOfSupply itself with FallbackName.
			if (SeleRc.PlaceOfSupply == "")
			{
				if (GstinNumber == FallbackName)
				{
					if (CGSTRate > 0 || SeleRc.CGSTAmount == 0)
					{
						if (SupplyType < ConfigValues.Get(12216))
							return ConfigValues.Get(12220);
					}
				}
			}
			if (SeleRc.PlaceOfSupply == "")
			{
				if (GstinNumber != FallbackName)
				{
					// A code is returned as soon as any one of these four conditions holds.
					if (SGSTRate > 0 || SeleRc.SGSTAmount == 0 || IGSTRate > 0 || SeleRc.IGSTAmount == 0)
						return ConfigValues.Get(12224);
				}
			}
			if (SeleRc.PlaceOfSupply != "")
			{
				if (SeleRc.PlaceOfSupply == FallbackName)
				{
					if (CGSTRate > 0 || SeleRc.CGSTAmount == 0)
					{
						if (SupplyType < ConfigValues.Get(12228))
							return ConfigValues.Get(12232);
					}
				}
			}
			if (SeleRc.PlaceOfSupply != "")
			{
				if (SeleRc.PlaceOfSupply != FallbackName)
				{
					if (SGSTRate > 0 || SeleRc.SGSTAmount == 0 || IGSTRate > 0 || SeleRc.IGSTAmount == 0)
						return ConfigValues.Get(12236);
				}
			}
			// This code is reached only when no earlier check returned.
			return ConfigValues.Get(12240);
		}

		/// <summary>
		/// Copies one sale line into ItemwiseSaleRecord and adds the line to four totals that the
		/// caller passes by ref, so the totals build up across lines. invoiceTotal gains the
		/// taxable value plus all four tax amounts. netTotal gains the net amount, taxableTotal
		/// gains the taxable value, and taxTotal gains the four tax amounts.
		/// </summary>
		private void PostSaleItem(GST_PushDataSale saleLine,
									ref decimal invoiceTotal,
									ref decimal netTotal,
									ref decimal taxableTotal,
									ref decimal taxTotal)
		{
			ItemwiseSaleRecord.HSNCode = saleLine.HSNCode;
			ItemwiseSaleRecord.CGSTRate = saleLine.CGSTRate;
			ItemwiseSaleRecord.CGSTAmount = saleLine.CGSTAmount;
			ItemwiseSaleRecord.NetAmount = saleLine.NetAmount;
			ItemwiseSaleRecord.Taxableamt = saleLine.TaxableValue;
			ItemwiseSaleRecord.SGSTRate = saleLine.SGSTRate;
			ItemwiseSaleRecord.SGSTAmount = saleLine.SGSTAmount;
			ItemwiseSaleRecord.IGSTRate = saleLine.IGSTRate;
			ItemwiseSaleRecord.IGSTAmount = saleLine.IGSTAmount;
			ItemwiseSaleRecord.CESSRate = saleLine.CESSRate;
			ItemwiseSaleRecord.CessAmount = saleLine.CESSAmount;
			ItemwiseSaleRecord.CompanyId = CompanyId;
			ItemwiseSaleRecord.FinancialPeriod = EndPeriod;
			ItemwiseSaleRecord.MonthId = monthId;
			ItemwiseSaleRecord.FinancialYear = FinancialYear;
			ItemwiseSaleRecord.NoOfInvoices = (short)ConfigValues.Get(12244);
			ItemwiseSaleRecord.UQC = saleLine.UQC;
			ItemwiseSaleRecord.GoodsorService = saleLine.GoodsOrService.ToUpper();
			ItemwiseSaleRecord.Description = saleLine.Description.Trim();
			ItemwiseSaleRecord.Quantity = saleLine.Quantity;
			ItemwiseSaleRecord.ItemName = saleLine.ItemName;
			ItemwiseSaleRecord.ItemCode = saleLine.ItemCode;
			// The combined rate adds the SGST, CGST and IGST rates but leaves out CESS, so 9 + 9 +
			// 0 gives 18.
			ItemwiseSaleRecord.GstRate = Utility.ConvertDecimal(saleLine.SGSTRate) + Utility.ConvertDecimal(saleLine.CGSTRate) + Utility.ConvertDecimal(saleLine.IGSTRate);

			// Example: a taxable value of 1000 with CGST 90, SGST 90, IGST 0 and CESS 10 adds
			// 1190.
			invoiceTotal = invoiceTotal + saleLine.TaxableValue + Utility.ConvertDecimal(saleLine.CGSTAmount) + Utility.ConvertDecimal(saleLine.SGSTAmount) +
							Utility.ConvertDecimal(saleLine.IGSTAmount) + Utility.ConvertDecimal(saleLine.CESSAmount);

			string taxCategory;
			// The category depends only on whether the three GST rates add to more than zero. A
			// line taxed only by CESS therefore gets the zero-rate category.
			if (!(saleLine.CGSTRate + saleLine.SGSTRate + saleLine.IGSTRate > 0)) taxCategory = MessageCatalog.Get(24702);
			else taxCategory = MessageCatalog.Get(24713);
			ItemwiseSaleRecord.TaxCategory = taxCategory;

			netTotal += Utility.ConvertDecimal(saleLine.NetAmount);
			taxableTotal += Utility.ConvertDecimal(saleLine.TaxableValue);
			taxTotal += Utility.ConvertDecimal(saleLine.CGSTAmount) + Utility.ConvertDecimal(saleLine.SGSTAmount) +
						Utility.ConvertDecimal(saleLine.IGSTAmount) + Utility.ConvertDecimal(saleLine.CESSAmount);

			// This uses the same blank-to-default rule as ValidateSale, so the stored supply type
			// matches the one that was validated.
			string supplyType = Utility.ConvertString(saleLine.SupplyType);
			supplyType = supplyType != "" ? supplyType : MessageCatalog.Get(24652);
			ItemwiseSaleRecord.SupplyType = Utility.ConvertInt(supplyType);

			// The validation result is stored in MasterId. Once a line gives a non-zero code, the
			// remaining lines skip validation until PushSaleRecord resets MasterId for the next
			// invoice.
			if (MasterId == 0)
				MasterId = ValidateSale((TransactionType)ConfigValues.Get(12248), saleLine);
			// This call must come last, because it moves the record into currentRecord and
			// replaces it. A field set after the call would land on the next line's record.
			AddGST_ItemwiseSaleRegister();
		}

		/// <summary>
		/// Attaches the pending master to currentRecord and starts a new one, so later header
		/// writes do not change the attached object.
		/// </summary>
		public void AddGST_SaleRegisterMaster()
		{
			currentRecord.GST_SaleRegisterMaster = SaleRegisterRecord;
			SaleRegisterRecord = new GST_SaleRegisterMaster();
		}

		/// <summary>
		/// Appends the filled item and replaces it with a new instance, so each list entry is a
		/// separate object.
		/// </summary>
		public void AddGST_ItemwiseSaleRegister()
		{
			currentRecord.GST_ItemwiseSaleRegister.Add(ItemwiseSaleRecord);
			ItemwiseSaleRecord = new GST_ItemwiseSaleRegister();
		}

		/// <summary>
		/// Must run after the master and the items are attached, because it moves currentRecord to
		/// PartyChildren and starts an empty EntityPChild.
		/// </summary>
		public void AddSaleRegisterRecord()
		{
			PartyChildren.Add(currentRecord);
			currentRecord = new EntityPChild();
		}
		
		/// <summary>
		/// Serializes partyChildren, checks the connection, uploads the bytes, and then closes the
		/// connection. The method returns the upload result, or false if an exception ends the loop
		/// before the upload returns. webexception is created first and passed by ref so the upload
		/// call can fill it.
		/// </summary>
		public bool InsertPartyMaster(out BrasatiaException.BrasatiaException webexception)
		{
			bool bool_returnvalue = false;
			webexception = new BrasatiaException.BrasatiaException();
			// Only a socket error sets retryResult here, and the upload repeats while it is
			// Retry. Abort becomes No so the loop ends; a general error ends it too.
			do
			{
				try
				{
					byte[] serializeObjectList = PartyMasterBAL.ObjectToByteArray(partyChildren);
					bool bool_isconnectionestablish = GSTBLL.Utility.isConnectionEstablishedLogin(remoteClient, ClientDBName);
					bool_returnvalue = DownloadPartyMaster_BLL.WorkedonWebServerEntityPChild_GSTR1(remoteClient, serializeObjectList, ref webexception);
					UserLogin_BLL.ClosingConnectionLogin(remoteClient);
				}
				catch (System.Net.Sockets.SocketException)
				{
					retryResult = Utility.exceptionSocketException(this);
					if (retryResult == DialogResult.Abort) retryResult = DialogResult.No;
					else Utility.browerWebTelecompage(this);
					// Inside a do-while, continue jumps to the while test, so the loop runs again
					// only when retryResult is still Retry.
					continue;
				}
				catch (Exception exp)
				{
					DialogResult result = GSTBLL.Utility.exception_CatchBLLMessage(this, exp, "InsertPartyMaster");
					break;
				}
				break;
			} while (retryResult == DialogResult.Retry);
			return bool_returnvalue;
		}

		/// <summary>
		/// Reads two optional XML files from the application base directory. XmlResolver is set to
		/// null so that loading does not fetch external resources the document refers to.
		/// </summary>
		private void LoadRegistrationSettings()
		{
			UtilityBAL.LogWriter(MessageCatalog.Get(24722));
			string strFlag = string.Empty;
			if (File.Exists(AppDomain.CurrentDomain.BaseDirectory + MessageCatalog.Get(24773)))
			{
				XmlDocument xmlDoc = new XmlDocument();
				xmlDoc.XmlResolver = null;
				xmlDoc.Load(AppDomain.CurrentDomain.BaseDirectory + MessageCatalog.Get(24773));
				XmlNode _XmlNode = xmlDoc.SelectSingleNode(MessageCatalog.Get(24826));
				if (_XmlNode != null) strFlag = Utility.ConvertString(_XmlNode.InnerText);
				UtilityBAL.LogWriter(MessageCatalog.Get(24881) + strFlag);
				// DbType changes only when the flag matches one of the two catalog values.
				// Otherwise its current value stays.
				if (strFlag == MessageCatalog.Get(24912))
				{
					GSTDALC.ApplicationRegistration_DALC.DbType = (GSTUtility.DatabaseType)ConfigValues.Get(12268);
				}
				else if (strFlag == MessageCatalog.Get(24915))
				{
					GSTDALC.ApplicationRegistration_DALC.DbType = (GSTUtility.DatabaseType)ConfigValues.Get(12272);
				}
			}

			if (File.Exists(AppDomain.CurrentDomain.BaseDirectory + MessageCatalog.Get(24918)))
			{
				XmlDocument xmlDoc = new XmlDocument();
				xmlDoc.XmlResolver = null;
				xmlDoc.Load(AppDomain.CurrentDomain.BaseDirectory + MessageCatalog.Get(24918));
				XmlNode _XmlNode = xmlDoc.SelectSingleNode(MessageCatalog.Get(24967));
				XmlNode _XmlMoreSetting = xmlDoc.SelectSingleNode(MessageCatalog.Get(25002));
				// Both nodes must be present in the second file, because InnerText is read without
				// a null check.
				GSTDALC.ApplicationRegistration_DALC.GlobalPartyMasterType = (GSTUtility.PartyMasterType)Utility.ConvertInt(_XmlNode.InnerText);
				GSTDALC.ApplicationRegistration_DALC.GlobalPartyLevel = (GSTUtility.PartyMasterLavel)Utility.ConvertInt(_XmlMoreSetting.InnerText);
				// This return skips the configured defaults below, which apply only when the
				// second file does not exist.
				return;
			}
			GSTDALC.ApplicationRegistration_DALC.GlobalPartyMasterType = (GSTUtility.PartyMasterType)ConfigValues.Get(12276);
			GSTDALC.ApplicationRegistration_DALC.GlobalPartyLevel = (GSTUtility.PartyMasterLavel)ConfigValues.Get(12280);
		}

		/// <summary>
		/// Uses the same retry loop as InsertPartyMaster. When the attempts end without a download,
		/// an empty DataSet is returned instead of null.
		/// </summary>
		public DataSet GetStateData()
		{
			DataSet returndataset_StateData = new DataSet();
			do
			{
				try
				{
					bool bool_isconnectionestablish = GSTBLL.Utility.isConnectionEstablishedLogin(remoteClient, ClientDBName);
					returndataset_StateData = GSTU_BLL.DownloadStateMasterTable_GSTR1(remoteClient, ref dns);
					UserLogin_BLL.ClosingConnectionLogin(remoteClient);
				}
				catch (System.Net.Sockets.SocketException)
				{
					retryResult = Utility.exceptionSocketException(this);
					if (retryResult == DialogResult.Abort) retryResult = DialogResult.No;
					else Utility.browerWebTelecompage(this);
					continue;
				}
				catch (Exception exp)
				{
					DialogResult result = GSTBLL.Utility.exception_CatchBLLMessage(this, exp, "GetStateData");
					break;
				}
				break;
			} while (retryResult == DialogResult.Retry);
			return returndataset_StateData;
		}
		
		private void LoadStateTable()
		{
			DataSet dsState = GSTBLL.Utility.getPartyMasterStateDataSet(this);
			if (dsState != null)
			{
				// PartyTable is set only when the data set has more tables than the configured
				// threshold. Otherwise PartyTable keeps its earlier value.
				if (dsState.Tables.Count > ConfigValues.Get(12296)) PartyTable = dsState.Tables[MessageCatalog.Get(25064)];
			}
		}

		private void LoadPartyDataSet(string partyKey)
		{
			PartyMaster_BLL partyMasterBll = new PartyMaster_BLL();
			// Replaces PartyDataSet on every call. The dns field receives the out value.
			PartyDataSet = partyMasterBll.GetPartyMasterDataSet(CompanyId, EndPeriod, out dns, partyKey);
		}

		/// <summary>
		/// Loads the party data for partyKey and reads fields from a configured row. When the row
		/// count is at or below the threshold, the configured fallback id is used. When the data
		/// set or the named table is missing, the ExistingPartyId from an earlier call is returned
		/// unchanged.
		/// </summary>
		private long GetPartyId(string partyKey)
		{
			LoadPartyDataSet(partyKey);
			if (PartyDataSet != null)
			{
				if (PartyDataSet.Tables[MessageCatalog.Get(25081)] != null)
				{
					DataRowCollection partyRows = PartyDataSet.Tables[MessageCatalog.Get(25081)].Rows;
					if (partyRows.Count > ConfigValues.Get(12300))
					{
						// Only this configured party-master type also reads phone, email and
						// pending text. For other types those fields keep whatever the earlier
						// party left in them.
						if ((int)GSTDALC.ApplicationRegistration_DALC.GlobalPartyMasterType == ConfigValues.Get(12304))
						{
							ExistingPartyId = Utility.ConvertLong(partyRows[ConfigValues.Get(12308)][MessageCatalog.Get(12538)]);
							ItemCategory = Utility.ConvertString(partyRows[ConfigValues.Get(12312)][MessageCatalog.Get(25112)]);
							documentSeries = Utility.ConvertString(partyRows[ConfigValues.Get(12316)][MessageCatalog.Get(25119)]);
							GstinNumber = Utility.ConvertString(partyRows[ConfigValues.Get(12320)][MessageCatalog.Get(25140)]);
							DocumentSeries = Utility.ConvertString(partyRows[ConfigValues.Get(12324)][MessageCatalog.Get(25159)]);
							PartyPhoneText = Utility.ConvertString(partyRows[ConfigValues.Get(12328)][MessageCatalog.Get(25166)]);
							PartyEmailText = Utility.ConvertString(partyRows[ConfigValues.Get(12332)][MessageCatalog.Get(25181)]);
							PendingText = Utility.ConvertString(partyRows[ConfigValues.Get(12336)][MessageCatalog.Get(25194)]);
						}
						else
						{
							ExistingPartyId = Utility.ConvertLong(partyRows[ConfigValues.Get(12340)][MessageCatalog.Get(12538)]);
							ItemCategory = Utility.ConvertString(partyRows[ConfigValues.Get(12344)][MessageCatalog.Get(25112)]);
							documentSeries = Utility.ConvertString(partyRows[ConfigValues.Get(12348)][MessageCatalog.Get(25119)]);
							GstinNumber = Utility.ConvertString(partyRows[ConfigValues.Get(12352)][MessageCatalog.Get(25140)]);
							DocumentSeries = Utility.ConvertString(partyRows[ConfigValues.Get(12356)][MessageCatalog.Get(25159)]);
						}
					}
					else
					{
						ExistingPartyId = ConfigValues.Get(12360);
					}
				}
			}
			return ExistingPartyId;
		}

		private long FindPartyIdByKeys(string partyKey, string partyName, string partyCode)
		{
			// ExistingPartyId is reset first, so a lookup that matches nothing returns the
			// configured default rather than an earlier party's id.
			ExistingPartyId = ConfigValues.Get(12364);
			LoadPartyDataSet(partyKey);
			if (PartyDataSet != null)
			{
				DataTable partyTable = PartyDataSet.Tables[MessageCatalog.Get(25081)];
				if (partyTable != null)
				{
					// The filter uses the most specific non-empty combination, checked in this
					// order: key, name and code; key and name; key and code; key alone. An empty
					// partyKey skips every branch.
					if (partyKey != string.Empty && partyName != string.Empty && partyCode != string.Empty)
					{
						// The escaped name appears twice in the filter, each time with different
						// catalog text around it.
						DataRow[] rows = partyTable.Select(MessageCatalog.Get(25211) + EscapeFilterValue(partyName) + MessageCatalog.Get(25228) + EscapeFilterValue(partyName) +
															MessageCatalog.Get(25249) + EscapeFilterValue(partyCode) + MessageCatalog.Get(22665));
						if (rows != null && rows.Length != 0) ReadPartyFromRows(rows);
					}
					else if (partyKey != string.Empty && partyName != string.Empty)
					{
						DataRow[] rows = partyTable.Select(MessageCatalog.Get(25211) + EscapeFilterValue(partyName) + MessageCatalog.Get(25228) + EscapeFilterValue(partyName) +
															MessageCatalog.Get(25290));
						if (rows != null && rows.Length != 0) ReadPartyFromRows(rows);
					}
					else if (partyKey != string.Empty && partyCode != string.Empty)
					{
						DataRow[] rows = partyTable.Select(string.Concat(MessageCatalog.Get(25337), EscapeFilterValue(partyCode), MessageCatalog.Get(22665)));
						if (rows != null && rows.Length != 0) ReadPartyFromRows(rows);
					}
					else if (partyKey != string.Empty)
					{
						DataRow[] rows = partyTable.Select(string.Concat(MessageCatalog.Get(25362), EscapeFilterValue(partyKey.Trim()), MessageCatalog.Get(22665)));
						if (rows != null && rows.Length != 0) ReadPartyFromRows(rows);
					}
				}
			}
			return ExistingPartyId;
		}

		private static string EscapeFilterValue(string value)
		{
			// Doubles each single quote so the value can sit inside a quoted DataTable.Select
			// literal, for example A'B becomes A''B. A null value returns null.
			return value == null ? null : value.Replace("'", "''");
		}

		/// <summary>
		/// Applies to the matched rows the same field mapping that GetPartyId uses, including the
		/// wider field set for one configured party-master type.
		/// </summary>
		private void ReadPartyFromRows(DataRow[] partyRows)
		{
			if ((int)GSTDALC.ApplicationRegistration_DALC.GlobalPartyMasterType == ConfigValues.Get(12424))
			{
				ExistingPartyId = Utility.ConvertLong(partyRows[ConfigValues.Get(12428)][MessageCatalog.Get(12538)]);
				ItemCategory = Utility.ConvertString(partyRows[ConfigValues.Get(12432)][MessageCatalog.Get(25112)]);
				documentSeries = Utility.ConvertString(partyRows[ConfigValues.Get(12436)][MessageCatalog.Get(25119)]);
				GstinNumber = Utility.ConvertString(partyRows[ConfigValues.Get(12440)][MessageCatalog.Get(25140)]);
				DocumentSeries = Utility.ConvertString(partyRows[ConfigValues.Get(12444)][MessageCatalog.Get(25159)]);
				PartyPhoneText = Utility.ConvertString(partyRows[ConfigValues.Get(12448)][MessageCatalog.Get(25166)]);
				PartyEmailText = Utility.ConvertString(partyRows[ConfigValues.Get(12452)][MessageCatalog.Get(25181)]);
				PendingText = Utility.ConvertString(partyRows[ConfigValues.Get(12456)][MessageCatalog.Get(25194)]);
				return;
			}
			ExistingPartyId = Utility.ConvertLong(partyRows[ConfigValues.Get(12460)][MessageCatalog.Get(12538)]);
			ItemCategory = Utility.ConvertString(partyRows[ConfigValues.Get(12464)][MessageCatalog.Get(25112)]);
			documentSeries = Utility.ConvertString(partyRows[ConfigValues.Get(12468)][MessageCatalog.Get(25119)]);
			GstinNumber = Utility.ConvertString(partyRows[ConfigValues.Get(12472)][MessageCatalog.Get(25140)]);
			DocumentSeries = Utility.ConvertString(partyRows[ConfigValues.Get(12476)][MessageCatalog.Get(25159)]);
		}

		/// <summary>
		/// Loads the lookup data only when it is null or has no tables, so later calls reuse it.
		/// Returns true when the filter for statecode finds no rows, and false when a row matches
		/// or there is no table. statecode must not be null, because it is trimmed.
		/// </summary>
		public bool CheckStateCode(string statecode)
		{
			if (LookupDataSet == null || LookupDataSet.Tables.Count == 0) LookupDataSet = GSTBLL.Utility.getPartyMasterStateDataSet(this);
			if (LookupDataSet != null)
			{
				if (LookupDataSet.Tables.Count > ConfigValues.Get(12480)) PartyTable = LookupDataSet.Tables[MessageCatalog.Get(25064)];
			}
			if (PartyTable != null)
			{
				if (PartyTable.Select(string.Concat(MessageCatalog.Get(25389), statecode.Trim(), MessageCatalog.Get(22665))).Length == 0) return true;
			}
			return false;
		}

		private bool PushSaleRecord(GST_PushDataSale SeleRc)
		{
			int ret = ConfigValues.Get(12492);
			// The key joins InvoiceNo, a catalog separator and OriginalInvoiceNo. A repeated key
			// only adds items to the invoice that is already open.
			if (processedKeys.Contains(string.Concat(SeleRc.InvoiceNo, MessageCatalog.Get(24649), SeleRc.OriginalInvoiceNo)))
			{
				FillSaleItemwiseRegister(SeleRc, ref TaxRateValue, ref CessAmount, ref IgstAmount, ref SgstAmount);
				return ret != 0;
			}
			processedKeys.Add(string.Concat(SeleRc.InvoiceNo, MessageCatalog.Get(24649), SeleRc.OriginalInvoiceNo));
			// A LevelCode of zero means no invoice has been opened yet, so there is nothing to
			// move. On a later new key, the previous invoice's total is stored, and its master and
			// record go to PartyChildren before the header fields are overwritten.
			if (LevelCode != 0)
			{
				SaleRegisterReport.Total_Invoice_Value = runningTotal;
				AddGST_SaleRegisterMaster();
				AddSaleRegisterRecord();
			}
			LevelCode += ConfigValues.Get(12496);
			TaxRateValue = 0m;
			// MasterId is reset for each new invoice so that PostSaleItem runs the validation
			// again for its lines.
			MasterId = ConfigValues.Get(12500);

			string state;
			// The party state is taken from the ELDABEX when it parses above the threshold. Otherwise
			// it comes from OriginalInvoiceNo, but only when no state is held yet. In the
			// remaining case the current GstinNumber is kept.
			if (Utility.ConvertInt(SeleRc.ELDABEX.Trim()) <= ConfigValues.Get(12504))
			{
				if (GstinNumber == "" && Utility.ConvertInt(SeleRc.OriginalInvoiceNo.Trim()) > ConfigValues.Get(12508))
					state = SeleRc.OriginalInvoiceNo.Trim().Substring(ConfigValues.Get(12512), ConfigValues.Get(12516));
				else
					state = GstinNumber;
			}
			else state = SeleRc.ELDABEX.Trim().Substring(ConfigValues.Get(12520), ConfigValues.Get(12524));
			GstinNumber = state;

			SaleRegisterReport.Invoice_Number = SeleRc.InvoiceNo;
			SaleRegisterReport.Invoice_Date = Utility.ConvertInt(SeleRc.InvoiceDate);
			SaleRegisterReport.PartyId = ExistingPartyId;
			SaleRegisterReport.PartyCategory = ItemCategory;
			SaleRegisterReport.PartySeries = documentSeries;
			SaleRegisterReport.PartyStateCode = GstinNumber;
			SaleRegisterReport.PartyPending = PendingText;
			SaleRegisterReport.PartyDocumentSeries = DocumentSeries;
			// A blank place of supply is replaced by the state chosen above, which is the same
			// substitution ValidateSale makes in its place-of-supply checks.
			SaleRegisterReport.Place_Of_Supply = SeleRc.PlaceOfSupply.Trim() == "" ? GstinNumber : SeleRc.PlaceOfSupply.Trim();
			SaleRegisterReport.Reverse_Charge = SeleRc.ReverseCharge;
			SaleRegisterReport.Financial_Period = EndPeriod;
			SaleRegisterReport.CompanyId = CompanyId;
			SaleRegisterReport.MonthId = monthId;
			SaleRegisterReport.FinancialYear = FinancialYear;
			SaleRegisterReport.InvoiceType = SeleRc.InvoiceType;
			SaleRegisterReport.TransactionType = Utility.ConvertInt(SeleRc.TransactionType);
			SaleRegisterReport.NoOfInvoices = (short)ConfigValues.Get(12528);
			SaleRegisterReport.PortCode = SeleRc.PortCode;
			SaleRegisterReport.StateCode = SeleRc.StateCode;
			SaleRegisterReport.eCommerceGSTIN = SeleRc.ECommerCeELDABEX;
			SaleRegisterReport.DocType = Utility.ConvertInt(SeleRc.DocType);
			SaleRegisterReport.PartyEmailId = Utility.ConvertLong(PartyEmailText);
			SaleRegisterReport.PartyPhoneId = Utility.ConvertLong(PartyPhoneText);
			SaleRegisterReport.Party_Name = SeleRc.PartyName;
			SaleRegisterReport.OriginalTransactionType = SeleRc.OriginalTransactionType;
			SaleRegisterReport.GST_Registration_Number = SeleRc.ELDABEX;
			SaleRegisterReport.Reserved = SeleRc.reserved;
			// Items are filled only after the header, so the first line of a new invoice sees the
			// updated GstinNumber and MasterId.
			FillSaleItemwiseRegister(SeleRc, ref TaxRateValue, ref CessAmount, ref IgstAmount, ref SgstAmount);
			// Both paths return whether the configured starting value of ret is non-zero, so the
			// result does not depend on the record.
			return ret != 0;
		}
	}
}
