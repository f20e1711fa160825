// GSTR5.cs and GSTR6.cs import ELDABEX.API.Codes but use none of its types; this declaration lets
// their using directive resolve.
namespace ELDABEX.API.Codes
{
}
