/*
 * Derives from BaseDALC and forwards the application object to the base constructor; its HSN
 * description dictionary starts as null.
 */
using System.Collections.Generic;
using GSTEntity;
using WebtelException;

namespace GSTDALC
{
    public class updatevehicle__DALC : BaseDALC
    {
        Dictionary<string, string> hsnDescriptionCollection = null;

        public updatevehicle__DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {

        }

      
    }
}
