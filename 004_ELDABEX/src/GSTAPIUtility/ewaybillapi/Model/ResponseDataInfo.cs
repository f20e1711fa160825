/*
 * Holds a reply envelope as seven string properties, each a private field behind a plain getter
 * and setter; nothing is decoded, verified or parsed here, so every value stays exactly the text
 * assigned.
 */
using System;

namespace GSTAPIUtility.ewaybillapi.Model
{
    public partial class ResponseDataInfo
    {
        public ResponseDataInfo()
        {
        }

        private String _status;
        public String status
        {
            get { return _status; }
            set { _status = value; }
        }

        private String _data;
        public String data
        {
            get { return _data; }
            set { _data = value; }
        }

        private String _rek;
        public String rek
        {
            get { return _rek; }
            set { _rek = value; }
        }

        private String _hmac;
        public String hmac
        {
            get { return _hmac; }
            set { _hmac = value; }
        }
        /// <summary>
        /// Both error and errorCodes are strings here, while the Error type stores its code as an
        /// int, so moving a code between them requires parsing.
        /// </summary>
        private String _error;
        public String error
        {
            get { return _error; }
            set { _error = value; }
        }

        private String _errorCodes;
        public String errorCodes
        {
            get { return _errorCodes; }
            set { _errorCodes = value; }
            
        }

        private String _Message;
        public String Message
        {
            get { return _Message; }
            set { _Message = value; }

        }
    }
}
