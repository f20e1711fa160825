/*
 * Gives callers an unbound class whose methods each take the application object, build a new
 * LocalUpdate_DALC from it and forward to one of its methods, returning that method's result
 * unchanged. The class has no fields and no base type, so every call is independent and calls may
 * come in any order. Each forwarder puts the caller's error object, or a new BrasatiaException
 * when it is null, into a local WebtelException. An object the inner call assigns to that local is
 * not passed back.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;
using GSTUtility;

namespace GSTDALC
{
    /// <summary>
    /// The name GetRemotClassObject.Masters.cs builds LocalUpdate_DALC under (unbound, each call taking the
    /// application object), with the method names it calls, joined to that class's own methods.
    /// </summary>
    public class GST_LocalUpdate_DALC
    {
        public decimal LocalUpdate_DALC_Get_ServerVersion(GSTApplicatationClass app, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new LocalUpdate_DALC(app).Get_ServerVersion(ref e);
        }

        /// <summary>
        /// The doubled Get_Get_ in the name is kept as it stands. It forwards to
        /// Get_ServerLocalUpdateVersion, not to Get_ServerVersion above.
        /// </summary>
        public decimal LocalUpdate_DALC_Get_Get_ServerLocalUpdateVersion(GSTApplicatationClass app, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new LocalUpdate_DALC(app).Get_ServerLocalUpdateVersion(ref e);
        }

        /// <summary>
        /// Forwards to Get_ConfigXML and returns its byte array as it comes back.
        /// </summary>
        public byte[] LocalUpdate_DALC_Get_Get_ConfigXML(GSTApplicatationClass app, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new LocalUpdate_DALC(app).Get_ConfigXML(ref e);
        }

        /// <summary>
        /// FileName passes through to Get_ZipFile untouched, and this method adds no checks on it.
        /// </summary>
        public byte[] LocalUpdate_DALC_Get_Get_ZipFile(GSTApplicatationClass app, string FileName, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new LocalUpdate_DALC(app).Get_ZipFile(FileName, ref e);
        }

        public bool LocalUpdate_DALC_CreateTempFolder(GSTApplicatationClass app, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new LocalUpdate_DALC(app).CreateTempFolder(ref e);
        }

        /// <summary>
        /// Despite the Set_Get_ in its name, this forwards to Set_ZipFile, passing binFile and
        /// FileName in that order.
        /// </summary>
        public bool LocalUpdate_DALC_Set_Get_ZipFile(GSTApplicatationClass app, byte[] binFile, string FileName, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new LocalUpdate_DALC(app).Set_ZipFile(binFile, FileName, ref e);
        }

        public bool LocalUpdate_DALC_CloseServerandUpdate(GSTApplicatationClass app, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new LocalUpdate_DALC(app).CloseServerandUpdate(ref e);
        }

        public bool LocalUpdate_DALC_CheckLocalUpdateDisabled(GSTApplicatationClass app, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new LocalUpdate_DALC(app).CheckLocalUpdateDisabled(ref e);
        }
    }
}
