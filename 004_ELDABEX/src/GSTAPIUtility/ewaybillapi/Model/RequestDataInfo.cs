/*
 * Pairs two string values, data and action, in plain properties with no checking; both read null
 * until assigned.
 */
using System;

namespace GSTAPIUtility.ewaybillapi.Model
{
    public partial class RequestDataInfo
    {
        public RequestDataInfo()
        {
        }

        private String _data;
        public String data
        {
            get { return _data; }
            set { _data = value; }
        }

        private String _action;
        public String action
        {
            get { return _action; }
            set { _action = value; }
        }
    }
}
