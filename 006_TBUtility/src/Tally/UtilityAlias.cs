// 003's GSTBLL namespace also holds a class named Utility; the Tally import files that import both
// GSTBLL and GSTUtility (PurchaseRegister.3) call GSTUtility.Utility's members.
global using Utility = GSTUtility.Utility;
