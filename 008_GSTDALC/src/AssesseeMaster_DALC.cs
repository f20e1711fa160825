using System;
using System.Data.OleDb;
using BrasaTiaCommon;
using Objects.Com_Objects;

namespace GSTDALC
{
	/// <summary>
	/// For Handling the AssesseeMaster.
	/// </summary>
    [Serializable]
    public class AssesseeMaster_DALC : BaseDALC
    {

        #region Constructors
        /// <summary>
        /// DALC constructor taking AssesseeMaster object as the parameter from the BLL.
        /// </summary>
        /// <param name="obj_GSTApplicatationClass">
        /// GSTApplicatationClass object from Business Logic Layer, this is passed to the Data Access Layer(DALC). 
        /// </param>
        public AssesseeMaster_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }
        /// <summary>
        /// Passes CompID to the base class along with the application object, unlike the
        /// single-argument constructor.
        /// </summary>
        public AssesseeMaster_DALC(int CompID, GSTApplicatationClass obj_GSTApplicatationClass)
            : base(CompID, obj_GSTApplicatationClass)
        {
        }
        #endregion Constructors


    }
}
