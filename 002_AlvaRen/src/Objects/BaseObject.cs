/*
 * Abstract base for lookup records, giving each the raw response text plus status, transaction and
 * error fields that default to "", 0.0 and 0.
 */
using System;

namespace AlvaRen.Objects
{
    public abstract class BaseObject {

        private string _rawData;
        public string rawData
        {
            get { return this._rawData;  }
            set { this._rawData = value;  }
        }

        /// <summary>
        /// Replaces every "&lt;" with "[" and every "&gt;" with "]", so "&lt;a&gt;" reads "[a]";
        /// rawData starts null, and reading this before setting it throws NullReferenceException.
        /// </summary>
        public String getUnEncodedData
        {
            get
            {
                string filteredData = this.rawData;
                filteredData = filteredData.Replace("<", "[");
                filteredData = filteredData.Replace(">", "]");

                return filteredData;
            }
        }

        public string status = "";
        public string transactionID = "";
        public double transactionAmount = 0.0;
        public int recordCount = 0;
        public string errorCode = "";
        public string errorText = "";
    }
}
