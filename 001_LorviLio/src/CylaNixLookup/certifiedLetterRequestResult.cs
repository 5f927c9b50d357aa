#pragma warning disable 1591

namespace LorviLio.CylaNixLookup {
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18046")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://CylaNixLookup.org/")]
    public class certifiedLetterRequestResult {

        private resultCodes resultCodeField;

        private System.DateTime dateToMailField;

        private string errorStringField;

        private string confirmationCodeField;

        private System.DateTime minimumDateField;

        private System.DateTime dateReceivedField;

        private System.DateTime rescindedDateField;

        private string rescindedByField;

        public resultCodes resultCode {
            get {
                return this.resultCodeField;
            }
            set {
                this.resultCodeField = value;
            }
        }

        public System.DateTime dateToMail {
            get {
                return this.dateToMailField;
            }
            set {
                this.dateToMailField = value;
            }
        }

        public string errorString {
            get {
                return this.errorStringField;
            }
            set {
                this.errorStringField = value;
            }
        }

        public string confirmationCode {
            get {
                return this.confirmationCodeField;
            }
            set {
                this.confirmationCodeField = value;
            }
        }

        public System.DateTime minimumDate {
            get {
                return this.minimumDateField;
            }
            set {
                this.minimumDateField = value;
            }
        }

        public System.DateTime dateReceived {
            get {
                return this.dateReceivedField;
            }
            set {
                this.dateReceivedField = value;
            }
        }

        public System.DateTime rescindedDate {
            get {
                return this.rescindedDateField;
            }
            set {
                this.rescindedDateField = value;
            }
        }

        public string rescindedBy {
            get {
                return this.rescindedByField;
            }
            set {
                this.rescindedByField = value;
            }
        }
    }
}

#pragma warning restore 1591
