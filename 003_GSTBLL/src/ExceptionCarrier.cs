using System;
using System.IO;
using System.Runtime.Serialization;
using System.Runtime.Serialization.Formatters.Binary;

namespace GSTBLL
{
    /// <summary>
    /// Hands a server method's result carrier back under the carrier type the business method
    /// declares: BrasatiaException carries WebtelException's data and only adds MessageType (left
    /// unset here), so a WebtelException is copied field for field into a BrasatiaException.
    /// </summary>
    public static class ExceptionCarrier
    {
        public static BrasatiaException.BrasatiaException AsBrasatia(WebtelException.WebtelException carrier)
        {
            if (carrier == null)
                return null;
            BrasatiaException.BrasatiaException same = carrier as BrasatiaException.BrasatiaException;
            if (same != null)
                return same;
            using (MemoryStream stream = new MemoryStream())
            {
                BinaryFormatter formatter = new BinaryFormatter();
                formatter.Serialize(stream, carrier);
                stream.Position = 0;
                formatter.Binder = new AsBrasatiaBinder();
                return (BrasatiaException.BrasatiaException)formatter.Deserialize(stream);
            }
        }

        public static WebtelException.WebtelException AsWebtel(WebtelException.WebtelException carrier)
        {
            return carrier;
        }

        sealed class AsBrasatiaBinder : SerializationBinder
        {
            public override Type BindToType(string assemblyName, string typeName)
            {
                if (typeName == typeof(WebtelException.WebtelException).FullName)
                    return typeof(BrasatiaException.BrasatiaException);
                return Type.GetType(typeName + ", " + assemblyName);
            }
        }
    }
}
