/*
 * Builds keyed string entries for job-work data, hands them to bs.getdata and returns the DataSet
 * it gives back. Every public method follows the same sequence. It resets the shared dicJobwork
 * field through functiontool.SetDictionary, then adds one string per result key by joining
 * bs.GetString values with the caller's assessee, premise, year and month arguments. It then calls
 * bs.getdata and logs success. Two methods switch on ITC04FillingPrd (0, 1, 2) to choose month,
 * quarter-fragment or whole-year filtering. Any exception is logged and swallowed, so callers get
 * an empty DataSet if the failure came before bs.getdata's result was assigned.
 */
using GSTEntity;
using GSTEntity.Views;
using SystemUtility;
using GSTUtility.Common;
using System;
using System.Collections.Generic;
using System.Data;
using DataAccessTools;
using System.Web;
using WebtelException;

namespace GSTDALC
{
    #region ' ClassDeclare '
    public partial class gst_jobworkmaster_DALC : BaseDALC
    {
        #region ' Dictionary Declaration '

        /// <summary>
        /// Shared by every method and reassigned at the start of each call, so it only reflects the
        /// latest build. Keys within one call must stay unique because Dictionary.Add throws on a
        /// repeated key, which would end in the catch block.
        /// </summary>
        Dictionary<string, string> dicJobwork;

        #endregion

        /// <summary>
        /// Passes the application object straight to BaseDALC. dicJobwork stays null until one of
        /// the methods runs.
        /// </summary>
        public gst_jobworkmaster_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {

        }

        /// <summary>
        /// Builds seven entries (fetchhsncode, fetchchid_UQC, fetchchid1, fetchchmonth,
        /// fetchchfyear, fetchaschfyear, fetchaschmonth). ITC04FillingPrd sets their period filter:
        /// 0 appends Monthid, 1 appends a fragment chosen from Monthid, and 2 appends no period
        /// value at all. For any other ITC04FillingPrd nothing is added, and bs.getdata gets the
        /// dictionary exactly as SetDictionary returned it.
        /// </summary>
        public DataSet GetDatagst_jobworkmasterList(Int64 AssesseeId, Int64 PremiseId, int Fyear, int Monthid, int ITC04FillingPrd, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            // Reassigns the field before any Add, so this call works on what SetDictionary returns
            // rather than on the previous call's dictionary.
            dicJobwork = functiontool.SetDictionary();
            try
            {

                // In each branch the last three keys share the same leading fragment and the same
                // filters, and differ only in the final bs.GetString value appended at the end.
                if (ITC04FillingPrd == 0) // Monthly
                {
                    // Tariff Heading
                    dicJobwork.Add("fetchhsncode", string.Concat(bs.GetString(659903), AssesseeId, bs.GetString(660941), Fyear,
                        bs.GetString(660972), PremiseId, bs.GetString(661013), Monthid));
                    // UQC
                    dicJobwork.Add("fetchchid_UQC", string.Concat(bs.GetString(661087), AssesseeId, bs.GetString(661709), PremiseId,
                        bs.GetString(73290), Fyear, bs.GetString(47227), Monthid));
                    // DQC
                    dicJobwork.Add("fetchchid1", string.Concat(bs.GetString(661753), AssesseeId, bs.GetString(661709), PremiseId,
                        bs.GetString(73290), Fyear, bs.GetString(47227), Monthid));
                    // origninalChmonth
                    dicJobwork.Add("fetchchmonth", string.Concat(bs.GetString(662780), AssesseeId, bs.GetString(661709), PremiseId,
                        bs.GetString(73290), Fyear, bs.GetString(47227), Monthid));
                    // orgFyear
                    dicJobwork.Add("fetchchfyear", string.Concat(bs.GetString(663451), AssesseeId, bs.GetString(661709), PremiseId,
                        bs.GetString(73290), Fyear, bs.GetString(47227), Monthid, bs.GetString(663566)));
                    // ResFyear
                    dicJobwork.Add("fetchaschfyear", string.Concat(bs.GetString(663451), AssesseeId, bs.GetString(661709), PremiseId,
                        bs.GetString(73290), Fyear, bs.GetString(47227), Monthid, bs.GetString(663779)));
                    // ResChMonth
                    dicJobwork.Add("fetchaschmonth", string.Concat(bs.GetString(663451), AssesseeId, bs.GetString(661709), PremiseId,
                        bs.GetString(73290), Fyear, bs.GetString(47227), Monthid, bs.GetString(663992)));
                }
                else if (ITC04FillingPrd == 1) // Quaterly
                {
                    // Monthid is not appended directly in this branch. Monthid 1 and 2 give the
                    // same fragment, and 3 and 4 give another. Any other value, such as 0 or 5,
                    // leaves quarterMonths as initialised.
                    string quarterMonths = "";
                    if (Monthid == 1 || Monthid == 2) quarterMonths = bs.GetString(664190);
                    else if (Monthid == 3 || Monthid == 4) quarterMonths = bs.GetString(664201);

                    // Tariff Heading
                    dicJobwork.Add("fetchhsncode", string.Concat(bs.GetString(659903), AssesseeId, bs.GetString(660941), Fyear,
                        bs.GetString(660972), PremiseId, bs.GetString(664212), quarterMonths, bs.GetString(23993)));
                    //UQC
                    dicJobwork.Add("fetchchid_UQC", string.Concat(bs.GetString(661087), AssesseeId, bs.GetString(661709), PremiseId,
                        bs.GetString(73290), Fyear, bs.GetString(110386), quarterMonths, bs.GetString(23993)));
                    //DQC
                    dicJobwork.Add("fetchchid1", string.Concat(bs.GetString(661753), AssesseeId, bs.GetString(661709), PremiseId,
                        bs.GetString(73290), Fyear, bs.GetString(110386), quarterMonths, bs.GetString(23993)));
                    //origninalChmonth
                    dicJobwork.Add("fetchchmonth", string.Concat(bs.GetString(662780), AssesseeId, bs.GetString(661709), PremiseId,
                        bs.GetString(73290), Fyear, bs.GetString(110386), quarterMonths, bs.GetString(23993)));
                    //orgFyear
                    dicJobwork.Add("fetchchfyear", string.Concat(bs.GetString(663451), AssesseeId, bs.GetString(661709), PremiseId,
                        bs.GetString(73290), Fyear, bs.GetString(110386), quarterMonths, bs.GetString(664255)));
                    //ResFyear
                    dicJobwork.Add("fetchaschfyear", string.Concat(bs.GetString(663451), AssesseeId, bs.GetString(661709), PremiseId,
                        bs.GetString(73290), Fyear, bs.GetString(110386), quarterMonths, bs.GetString(664455)));
                    //ResChMonth
                    dicJobwork.Add("fetchaschmonth", string.Concat(bs.GetString(663451), AssesseeId, bs.GetString(661709), PremiseId,
                        bs.GetString(73290), Fyear, bs.GetString(110386), quarterMonths, bs.GetString(664655)));
                }
                else if (ITC04FillingPrd == 2) // Annual
                {
                    // Tariff Heading
                    dicJobwork.Add("fetchhsncode", string.Concat(bs.GetString(659903), AssesseeId, bs.GetString(660941), Fyear,
                        bs.GetString(660972), PremiseId));
                    //UQC
                    dicJobwork.Add("fetchchid_UQC", string.Concat(bs.GetString(661087), AssesseeId, bs.GetString(661709), PremiseId,
                        bs.GetString(73290), Fyear));
                    //DQC
                    dicJobwork.Add("fetchchid1", string.Concat(bs.GetString(661753), AssesseeId, bs.GetString(661709), PremiseId,
                        bs.GetString(73290), Fyear));
                    //origninalChmonth
                    dicJobwork.Add("fetchchmonth", string.Concat(bs.GetString(662780), AssesseeId, bs.GetString(661709), PremiseId,
                        bs.GetString(73290), Fyear));
                    //orgFyear
                    dicJobwork.Add("fetchchfyear", string.Concat(bs.GetString(663451), AssesseeId, bs.GetString(661709), PremiseId,
                        bs.GetString(73290), Fyear, bs.GetString(663566)));
                    //ResFyear
                    dicJobwork.Add("fetchaschfyear", string.Concat(bs.GetString(663451), AssesseeId, bs.GetString(661709), PremiseId,
                        bs.GetString(73290), Fyear, bs.GetString(663779)));
                    //ResChMonth
                    dicJobwork.Add("fetchaschmonth", string.Concat(bs.GetString(663451), AssesseeId, bs.GetString(661709), PremiseId,
                        bs.GetString(73290), Fyear, bs.GetString(663992)));
                }
                // Reached for every ITC04FillingPrd value, including unrecognised ones. The result
                // replaces the empty DataSet created at the top.
                ds = bs.getdata(this, dicJobwork, ref webexception); // Bind Query and get dataset
                #region ' Log '
                // Logged only when bs.getdata returns without throwing. An error reported through
                // webexception by that call still reaches this line.
                ilog.LogInformation(WebtelError, logconstants.Success);
                #endregion
            }
            catch (Exception ex)
            {
                #region ' Log '
                // On failure ds keeps the empty DataSet from the start, and webexception is not
                // changed in this block. The failure then shows only in the logs or in whatever
                // bs.getdata set before throwing.
                ilog.LogInformation(WebtelError, logconstants.Error);
                ilog.LogException(WebtelError, Functiontool.GetExceptionToString(ex));
                #endregion
            }
            // This is the initial empty DataSet unless the assignment from bs.getdata completed.
            return ds;
        }

        /// <summary>
        /// Single-key variant with no filing-period switch. It builds one fetchhsncode entry,
        /// always filtered by AssesseeId, Fyear, PremiseId and Monthid, joined in that order.
        /// </summary>
        public DataSet GetDatagst_jobworkmasterList_Exist(Int64 AssesseeId, Int64 PremiseId, int Fyear, int Monthid, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            dicJobwork = functiontool.SetDictionary();
            try
            {
                // Tariff Heading
                dicJobwork.Add("fetchhsncode", string.Concat(bs.GetString(664855), AssesseeId, bs.GetString(73290), Fyear,
                    bs.GetString(665041), PremiseId, bs.GetString(665074), Monthid));
                // Same handling as the list method: if anything throws before this assignment, the
                // caller receives the empty DataSet.
                ds = bs.getdata(this, dicJobwork, ref webexception); // Bind Query and get dataset
                #region ' Log '
                // Marks success for this single-key query only after bs.getdata returns.
                ilog.LogInformation(WebtelError, logconstants.Success);
                #endregion
            }
            catch (Exception ex)
            {
                #region ' Log '
                // Same two log calls as the list method, first the status and then the exception
                // text.
                ilog.LogInformation(WebtelError, logconstants.Error);
                ilog.LogException(WebtelError, Functiontool.GetExceptionToString(ex));
                #endregion
            }
            // Returned whether or not the try block completed.
            return ds;

        }

        /// <summary>
        /// Builds three entries (fetchhsncode, gstweb_m_challande, fetchchallan), each filtered by
        /// the same four arguments. It takes no ITC04FillingPrd, so Monthid is always appended as
        /// given, and a quarterly or annual filer still gets a single-month filter here.
        /// </summary>
        public DataSet GetDatasummary(Int64 AssesseeId, Int64 PremiseId, int Fyear, int Monthid, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            // Resets the shared field before the three Adds below.
            dicJobwork = functiontool.SetDictionary();
            try
            {
                // Tariff Heading
                dicJobwork.Add("fetchhsncode", string.Concat(bs.GetString(665103), AssesseeId, bs.GetString(7208), PremiseId,
                    bs.GetString(7239), Fyear, bs.GetString(3814), Monthid));
                //Challan summary
                dicJobwork.Add("gstweb_m_challande", string.Concat(bs.GetString(665320), AssesseeId, bs.GetString(155773), PremiseId,
                    bs.GetString(146307), Fyear, bs.GetString(146334), Monthid));
                // challan Details
                dicJobwork.Add("fetchchallan", string.Concat(bs.GetString(665663), AssesseeId, bs.GetString(7208), PremiseId,
                    bs.GetString(7239), Fyear, bs.GetString(3814), Monthid, bs.GetString(665945)));
                // The three keys are added in a fixed order before this call. If any Add throws,
                // bs.getdata is skipped and the empty DataSet is returned.
                ds = bs.getdata(this, dicJobwork, ref webexception); // Bind Query and get dataset
                #region ' Log '
                // Logged only when all three entries were built and bs.getdata returned.
                ilog.LogInformation(WebtelError, logconstants.Success);
                #endregion
            }
            catch (Exception ex)
            {
                #region ' Log '
                // As in the other methods, the exception is logged and not rethrown, so the method
                // still returns normally.
                ilog.LogInformation(WebtelError, logconstants.Error);
                ilog.LogException(WebtelError, Functiontool.GetExceptionToString(ex));
                #endregion
            }
            // May be empty when no entry could be built.
            return ds;

        }

        /// <summary>
        /// Builds two entries, inwardOutward and getSummary. ITC04FillingPrd picks the period
        /// filter as in the list method. _type picks the trailing fragment of inwardOutward: the
        /// value 4 takes one ending, and every other value (0, 5 or negative) takes the other.
        /// </summary>
        public DataSet GetCurrentMonthData(Int64 AssesseeId, Int64 PremiseId, int Fyear, int Monthid, int _type, int ITC04FillingPrd, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            dicJobwork = functiontool.SetDictionary();
            try
            {
                // Monthly: Monthid goes into both entries, while _type affects only inwardOutward.
                if (ITC04FillingPrd == 0) // Monthly
                {
                    // Only the final fragment differs between the two inwardOutward variants; the
                    // prefix and filters are shared.
                    if (_type == 4)
                    {
                        // Inward
                        dicJobwork.Add("inwardOutward", string.Concat(bs.GetString(666010), AssesseeId, bs.GetString(7208), PremiseId,
                            bs.GetString(7239), Fyear, bs.GetString(3814), Monthid, bs.GetString(666650)));
                    }
                    else // Outward
                    {
                        // Chosen for any _type other than 4, not just one specific outward code.
                        dicJobwork.Add("inwardOutward", string.Concat(bs.GetString(666010), AssesseeId, bs.GetString(7208), PremiseId,
                            bs.GetString(7239), Fyear, bs.GetString(3814), Monthid, bs.GetString(666691)));
                    }
                    // Challan Summary
                    dicJobwork.Add("getSummary", string.Concat(bs.GetString(666732), AssesseeId, bs.GetString(7208), PremiseId,
                        bs.GetString(7239), Fyear, bs.GetString(3814), Monthid));
                }
                else if (ITC04FillingPrd == 1) // Quaterly
                {
                    // Same Monthid mapping as the quarterly list query, so Monthid 3 and 4 also
                    // give identical output here.
                    string quarterMonths = "";
                    if (Monthid == 1 || Monthid == 2) quarterMonths = bs.GetString(664190);
                    else if (Monthid == 3 || Monthid == 4) quarterMonths = bs.GetString(664201);

                    // The inward and outward endings in the quarterly branch differ from the
                    // monthly ones, so each branch must keep its own pair.
                    if (_type == 4)
                    {
                        // Inward
                        dicJobwork.Add("inwardOutward", string.Concat(bs.GetString(666010), AssesseeId, bs.GetString(7208), PremiseId,
                            bs.GetString(7239), Fyear, bs.GetString(54428), quarterMonths, bs.GetString(667340)));
                    }
                    else // Outward
                    {
                        // Same default-to-outward rule as in the monthly branch.
                        dicJobwork.Add("inwardOutward", string.Concat(bs.GetString(666010), AssesseeId, bs.GetString(7208), PremiseId,
                            bs.GetString(7239), Fyear, bs.GetString(54428), quarterMonths, bs.GetString(667381)));
                    }
                    // Challan Summary
                    dicJobwork.Add("getSummary", string.Concat(bs.GetString(666732), AssesseeId, bs.GetString(7208), PremiseId,
                        bs.GetString(7239), Fyear, bs.GetString(54428), quarterMonths, bs.GetString(23993)));

                }
                else if (ITC04FillingPrd == 2) // Annualy
                {
                    // Monthid is not used at all in the annual branch; both entries stop after
                    // Fyear, and inwardOutward adds only the type fragment.
                    if (_type == 4)
                    {
                        // Inward
                        dicJobwork.Add("inwardOutward", string.Concat(bs.GetString(666010), AssesseeId, bs.GetString(7208), PremiseId,
                            bs.GetString(7239), Fyear, bs.GetString(667422)));
                    }
                    else // Outward
                    {
                        // Annual outward ending, taken for every _type except 4.
                        dicJobwork.Add("inwardOutward", string.Concat(bs.GetString(666010), AssesseeId, bs.GetString(7208), PremiseId,
                            bs.GetString(7239), Fyear, bs.GetString(667461)));
                    }
                    // Challan Summary
                    dicJobwork.Add("getSummary", string.Concat(bs.GetString(666732), AssesseeId, bs.GetString(7208), PremiseId,
                        bs.GetString(7239), Fyear));
                }
                // An ITC04FillingPrd outside 0–2 adds no entries here either, yet still reaches
                // this call.
                ds = bs.getdata(this, dicJobwork, ref webexception); // Bind Query and get dataset
                #region ' Log '
                // Logged after both entries were built and the query call returned.
                ilog.LogInformation(WebtelError, logconstants.Success);
                #endregion
            }
            catch (Exception ex)
            {
                #region ' Log '
                // The status line and the exception text are written as two separate log calls.
                ilog.LogInformation(WebtelError, logconstants.Error);
                ilog.LogException(WebtelError, Functiontool.GetExceptionToString(ex));
                #endregion
            }
            // The caller must treat an empty DataSet as a possible failure, since exceptions do
            // not propagate.
            return ds;
        }
    }
    #endregion
}
