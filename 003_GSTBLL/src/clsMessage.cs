using System;

namespace GSTBLL
{
    /// <summary>
    /// The encoded table is not part of this source; this loader exists only so that its callers compile.
    /// (The form-layer error captions of the outward supplies business class.)
    /// </summary>
    public static class clsMessage
    {
        public static class FormLayerExceptionMessages
        {
            static string Hidden() { throw new NotSupportedException("clsMessage: the encoded message table is not part of this source."); }

            public static string FormLoadException { get { return Hidden(); } }
            public static string FormOpenException { get { return Hidden(); } }
        }
    }
}
