/*
 * Carries an authentication result: status, authtoken, sek, errorDesc and error as string
 * auto-properties, each null until set.
 */
using System;

namespace GSTAPIUtility.ewaybillapi.Model
{
    [Serializable]
    public partial class AuthenticationResponse
    {
        public String status { get; set; }
        public String authtoken { get; set; }
        public String sek { get; set; }
        public String errorDesc { get; set; }
        public String error { get; set; }

    }
}
