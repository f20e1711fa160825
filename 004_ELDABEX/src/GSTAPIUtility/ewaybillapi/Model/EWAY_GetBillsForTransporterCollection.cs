/*
 * Wraps a list of transporter bill entries together with a status, an error code and description
 * as text, and a raw string, all as plain properties.
 */
using System;
using System.Collections.Generic;

namespace GSTAPIUtility.ewaybillapi.Model
{
public partial class EWAY_GetBillsForTransporterCollection
    {
    public EWAY_GetBillsForTransporterCollection()
    {
    }

    private String _status;
    public String status
    {
        get { return _status; }
        set { _status = value; }
    }

    private String _errorCodes;
    public String errorCodes
    {
        get { return _errorCodes; }
        set { _errorCodes = value; }

    }

    private String _errorDesc;
    public String errorDesc
    {
        get { return _errorDesc; }
        set { _errorDesc = value; }

    }

    /// <summary>
    /// This starts null because the constructor does nothing, so callers must assign a list before
    /// adding entries or iterating.
    /// </summary>
    private List<EWAY_GetBillsForTransporter> _List_Coll;
    public List<EWAY_GetBillsForTransporter> List_Coll
    {
        get { return _List_Coll; }
        set { _List_Coll = value; }
    }

    private String _resjson;
    public String resjson
    {
        get { return _resjson; }
        set { _resjson = value; }
    }
}
}
