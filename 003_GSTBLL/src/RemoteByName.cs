using System.Reflection;
using GSTDALC;

namespace GSTBLL
{
    /// <summary>
    /// Calls a member of the server object by its name, for the members that stand in the pieces of
    /// GetRemotClassObject (GetRemotClassObject.2.cs to .12.cs) that GSTDALC does not build yet. The
    /// arguments array carries ref/out values back. A server object without the member answers with
    /// MissingMethodException; an exception inside the member surfaces as itself.
    /// </summary>
    internal static class RemoteByName
    {
        public static T Call<T>(GetRemotClassObject remoteClient, string member, object[] args)
        {
            try
            {
                return (T)typeof(GetRemotClassObject).InvokeMember(member, BindingFlags.InvokeMethod | BindingFlags.Public | BindingFlags.Instance, null, remoteClient, args);
            }
            catch (TargetInvocationException ex)
            {
                throw ex.InnerException;
            }
        }
    }
}
