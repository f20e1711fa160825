/*
 * Holds six string fields for a signature block, each behind a plain get/set with no parsing,
 * trimming or length check. Every field is null until set.
 */
namespace ELDABEX.API.GSTR9C
{
    public class GenCert_Signature_Partb2
    {
        //"signature": { "pdf_document": "base64 string", "line0": "XYZ COMPANY LTD..", "place": "XYZCITY", "nameOfTheSignatory": "ABC", "membershipNo": 4679, "date": "07/05/2018", "fullAddress": "address line 1, address line 2, address line 3,address line 4,address line 5" } }

        private string _line0;

        private string _place;

        private string _nameOfTheSignatory;

        /// <summary>
        /// membershipNo is a string, so a numeric value such as 4679 must be converted to text
        /// before assignment. Leading zeros are kept if the caller includes them.
        /// </summary>
        private string _membershipNo;

        /// <summary>
        /// date is raw text with no format enforced or parsed, so any layout is stored unchanged.
        /// Callers must agree on how to read it.
        /// </summary>
        private string _date;

        /// <summary>
        /// fullAddress is a single string, and separate address lines are not split out. Any line
        /// separators are whatever the caller puts in.
        /// </summary>
        private string _fullAddress;

        public GenCert_Signature_Partb2()
        {
        }

        public string line0
        {
            get
            {
                return this._line0;
            }
            set
            {
                this._line0 = value;
            }
        }

        public string place
        {
            get
            {
                return this._place;
            }
            set
            {
                this._place = value;
            }
        }

        public string nameOfTheSignatory
        {
            get
            {
                return this._nameOfTheSignatory;
            }
            set
            {
                this._nameOfTheSignatory = value;
            }
        }

        public string membershipNo
        {
            get
            {
                return this._membershipNo;
            }
            set
            {
                this._membershipNo = value;
            }
        }

        public string date
        {
            get
            {
                return this._date;
            }
            set
            {
                this._date = value;
            }
        }

        public string fullAddress
        {
            get
            {
                return this._fullAddress;
            }
            set
            {
                this._fullAddress = value;
            }
        }
    }
}
