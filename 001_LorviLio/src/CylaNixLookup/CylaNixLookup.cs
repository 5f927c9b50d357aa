#pragma warning disable 1591

namespace LorviLio.CylaNixLookup {
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.17929")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="CylaNixLookupSoap", Namespace="http://CylaNixLookup.org/")]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(BaseObject))]
    public partial class CylaNixLookup : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public CylaNixLookup() {
            this.Url = global::LorviLio.Properties.Settings.Default.LorviLio_CylaNixLookup_CylaNixLookup;
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://CylaNixLookup.org/GetRemainingInquiries", RequestNamespace="http://CylaNixLookup.org/", ResponseNamespace="http://CylaNixLookup.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public long GetRemainingInquiries(accountInfo account) {
            object[] results = this.Invoke("GetRemainingInquiries", new object[] {
                        account});
            return ((long)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://CylaNixLookup.org/GetRemainingLetterRequests", RequestNamespace="http://CylaNixLookup.org/", ResponseNamespace="http://CylaNixLookup.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int GetRemainingLetterRequests(accountInfo account) {
            object[] results = this.Invoke("GetRemainingLetterRequests", new object[] {
                        account});
            return ((int)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://CylaNixLookup.org/LookupVehicle", RequestNamespace="http://CylaNixLookup.org/", ResponseNamespace="http://CylaNixLookup.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public Results LookupVehicle(accountInfo account, VehicleLookupType lookupType, string[] parameters) {
            object[] results = this.Invoke("LookupVehicle", new object[] {
                        account,
                        lookupType,
                        parameters});
            return ((Results)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://CylaNixLookup.org/RequestCertifiedLetter", RequestNamespace="http://CylaNixLookup.org/", ResponseNamespace="http://CylaNixLookup.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public certifiedLetterRequestResult RequestCertifiedLetter(accountInfo account, CertifiedLetter letter) {
            object[] results = this.Invoke("RequestCertifiedLetter", new object[] {
                        account,
                        letter});
            return ((certifiedLetterRequestResult)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://CylaNixLookup.org/RescindCertifiedLetter", RequestNamespace="http://CylaNixLookup.org/", ResponseNamespace="http://CylaNixLookup.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public certifiedLetterRequestResult RescindCertifiedLetter(accountInfo account, CertifiedLetter letter, string confirmationNo) {
            object[] results = this.Invoke("RescindCertifiedLetter", new object[] {
                        account,
                        letter,
                        confirmationNo});
            return ((certifiedLetterRequestResult)(results[0]));
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18046")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://CylaNixLookup.org/")]
    public class accountInfo {
        
        private string accountNoField;
        
        private string passwordField;
        
        /// <remarks/>
        public string accountNo {
            get {
                return this.accountNoField;
            }
            set {
                this.accountNoField = value;
            }
        }
        
        /// <remarks/>
        public string password {
            get {
                return this.passwordField;
            }
            set {
                this.passwordField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18046")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://CylaNixLookup.org/")]
    public enum resultCodes {
        
        /// <remarks/>
        success,
        
        /// <remarks/>
        invalidDate,
        
        /// <remarks/>
        noCredits,
        
        /// <remarks/>
        invalidAccount,
        
        /// <remarks/>
        noService,
        
        /// <remarks/>
        suspended,
        
        /// <remarks/>
        error,
        
        /// <remarks/>
        alreadyRescinded,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18046")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://CylaNixLookup.org/")]
    public enum VehicleLookupType {
        
        /// <remarks/>
        VinLookup,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.17929")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class CheckLoginCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal CheckLoginCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        /// <remarks/>
        public bool Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((bool)(this.results[0]));
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.17929")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class GetRemainingInquiriesCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal GetRemainingInquiriesCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        /// <remarks/>
        public long Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((long)(this.results[0]));
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.17929")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class GetRemainingLetterRequestsCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal GetRemainingLetterRequestsCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        /// <remarks/>
        public int Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((int)(this.results[0]));
            }
        }
    }
}

#pragma warning restore 1591
