// The GSTR-4 models (GSTR4SUMMARY.cs, GSTR4SetOffdr.cs, TdsDeduction.cs) import ELDABEX.IO but use
// none of its types; this declaration lets their using directive resolve.
namespace ELDABEX.IO
{
}
