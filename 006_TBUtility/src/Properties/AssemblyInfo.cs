using System.Runtime.CompilerServices;

// DBCommon.TestConnection is internal; the part's tests call it.
[assembly: InternalsVisibleTo("TBUtility.Tests")]
