/*
 * Gathers one set of figures into a single object: a String chksum and fourteen object references,
 * each in a private field behind a public get/set pair. No constructor runs, so every reference
 * starts null, and code reaching into one must check it first; table.sub_totalAF.txval throws
 * NullReferenceException if sub_totalAF was never set. Nothing here computes or cross-checks
 * values.
 */
using System;


namespace ELDABEX.API.GSTR9
{
   public class GSTR9_RECORDS_Table5
   {
       /// <summary>
       /// Kept as given; changing any other member leaves chksum unchanged.
       /// </summary>
       private String _chksum;

       public String chksum
       {
           get { return _chksum; }
           set { _chksum = value; }
       }
       /// <summary>
       /// Each nested object is assigned, replaced or left null on its own; setting one never
       /// touches the others.
       /// </summary>
       private GSTR9_RECORDS_ZeroRtd _zeroRtd;

       public GSTR9_RECORDS_ZeroRtd zero_rtd
       {
           get { return _zeroRtd; }
           set { _zeroRtd = value; }
       }
       private GSTR9_RECORDS_Sez2 _sez;

       public GSTR9_RECORDS_Sez2 sez
       {
           get { return _sez; }
           set { _sez = value; }
       }
       private GSTR9_RECORDS_Rchrg2 _rchrg;

       public GSTR9_RECORDS_Rchrg2 rchrg
       {
           get { return _rchrg; }
           set { _rchrg = value; }
       }
       private GSTR9_RECORDS_Exmt _exmt;

       public GSTR9_RECORDS_Exmt exmt
       {
           get { return _exmt; }
           set { _exmt = value; }
       }
       private GSTR9_RECORDS_Nil _nil;

       public GSTR9_RECORDS_Nil nil
       {
           get { return _nil; }
           set { _nil = value; }
       }
       private GSTR9_RECORDS_NonGst _nonGst;

       public GSTR9_RECORDS_NonGst non_gst
       {
           get { return _nonGst; }
           set { _nonGst = value; }
       }
       private GSTR9_RECORDS_CrNt2 _crNt;

       public GSTR9_RECORDS_CrNt2 cr_nt
       {
           get { return _crNt; }
           set { _crNt = value; }
       }
       private GSTR9_RECORDS_DbNt2 _dbNt;

       public GSTR9_RECORDS_DbNt2 db_nt
       {
           get { return _dbNt; }
           set { _dbNt = value; }
       }
       private GSTR9_RECORDS_AmdPos2 _amdPos;

       public GSTR9_RECORDS_AmdPos2 amd_pos
       {
           get { return _amdPos; }
           set { _amdPos = value; }
       }
       private GSTR9_RECORDS_AmdNeg2 _amdNeg;

       public GSTR9_RECORDS_AmdNeg2 amd_neg
       {
           get { return _amdNeg; }
           set { _amdNeg = value; }
       }
       /// <summary>
       /// sub_totalAF and sub_totalHK are stored objects, not sums of the members above, so they
       /// keep their old values until reassigned.
       /// </summary>
       private GSTR9_RECORDS_SubTotalAF _subTotalAF;

       public GSTR9_RECORDS_SubTotalAF sub_totalAF
       {
           get { return _subTotalAF; }
           set { _subTotalAF = value; }
       }
       private GSTR9_RECORDS_SubTotalHK _subTotalHK;

       public GSTR9_RECORDS_SubTotalHK sub_totalHK
       {
           get { return _subTotalHK; }
           set { _subTotalHK = value; }
       }
       private GSTR9_RECORDS_ToverTaxNp _toverTaxNp;

       public GSTR9_RECORDS_ToverTaxNp tover_tax_np
       {
           get { return _toverTaxNp; }
           set { _toverTaxNp = value; }
       }
       /// <summary>
       /// total_tover is stored as assigned, with no check against the subtotals.
       /// </summary>
       private GSTR9_RECORDS_TotalTover _totalTover;

       public GSTR9_RECORDS_TotalTover total_tover
       {
           get { return _totalTover; }
           set { _totalTover = value; }
       }
    }
}
