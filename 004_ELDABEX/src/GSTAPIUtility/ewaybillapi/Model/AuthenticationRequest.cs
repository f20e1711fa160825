/*
 * Holds the four string values of an authentication call (action, username, password and app_key),
 * each kept in a private field behind a plain get/set property with no checks or defaults.
 */
namespace GSTAPIUtility.ewaybillapi.Model
{
    public class AuthenticationRequest
    {
        private string _action;

        public string action
        {
            get { return _action; }
            set { _action = value; }
        }

        private string _username;

        public string username
        {
            get { return _username; }
            set { _username = value; }
        }

        private string _password;

        public string password
        {
            get { return _password; }
            set { _password = value; }
        }

        private string _app_key;

        public string app_key
        {
            get { return _app_key; }
            set { _app_key = value; }
        }
    }
}
