using System.Windows.Forms;
using WebtelException;
using GSTEntity;
using GSTUtility;
using GSTDALC;

namespace GSTBLL
{
	/// <summary>
	/// Builds a list of party records step by step. Fill DataAssesseeMaster and call
	/// AddAssesseeMasters. Fill DataAssesseeStateList and call AddAssesseeStateList once per state.
	/// Then call AddAssesseeMasterRecord to store the party.
	/// </summary>
	public class AssesseeMaster_BLL : bll_UtilFunction
	{
		DialogResult _dlgResult;
		WebtelException.WebtelException webex;
		protected System.Collections.Generic.List<EntityPChild> AssesseeMasterList;
		EntityPChild _party;
		public GSTEntity.AssesseeMaster DataAssesseeMaster;
		public GSTEntity.AssesseeStateList DataAssesseeStateList;
		public AssesseeMaster_BLL()
		{
			AssesseeMasterList = new System.Collections.Generic.List<EntityPChild>();
			_party = new EntityPChild();
			DataAssesseeMaster =new AssesseeMaster ();
			DataAssesseeStateList=new AssesseeStateList();
		}
		public void AddAssesseeMasterRecord()
		{
			// The party is stored as the same object, and a new one is started so later edits
			// don't change the stored record.
			AssesseeMasterList.Add(_party);
			_party = new EntityPChild();
		}
		public void AddAssesseeMasters()
		{
			// A fresh master is created after attaching, so the next record doesn't share this
			// instance.
			_party.AssesseeMaster=DataAssesseeMaster;
			DataAssesseeMaster =new AssesseeMaster ();
		}
		public void AddAssesseeStateList()
		{
			_party.getAssesseeStateList().Add(DataAssesseeStateList);
			DataAssesseeStateList =new AssesseeStateList();
		}
	}
}
