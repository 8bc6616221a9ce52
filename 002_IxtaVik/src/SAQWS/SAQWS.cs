/*
 * The client proxy of PeldeLia.com's SAQ web service (SOAP 1.1, document/literal): license keys
 * (GenerateSAQLicense) and feature unlocks (GetFeature, GetFeatures). The address is the
 * IxtaVik_SAQWS_saq setting. A refusal by the service arrives as a SoapException whose Message is
 * the fault text. The CompletedEventArgs classes carry the result to the delegates of
 * SAQWS.Designer.cs.
 */
namespace IxtaVik.SAQWS {
    using System;
    using System.ComponentModel;
    using System.Web.Services;
    using System.Web.Services.Protocols;
    
    
    /// <remarks/>
    [System.Web.Services.WebServiceBindingAttribute(Name="saqSoap", Namespace="http://peldelia.com/SAQ/")]
    public partial class saq : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public saq() {
            this.Url = global::IxtaVik.Properties.Settings.Default.IxtaVik_SAQWS_saq;
        }
        
        /// <summary>
        /// A new key of the given type (Professional, Community) for the encrypted machine name.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://peldelia.com/SAQ/GenerateSAQLicense", RequestNamespace="http://peldelia.com/SAQ/", ResponseNamespace="http://peldelia.com/SAQ/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public string GenerateSAQLicense(string Machine, string Version, string Type) {
            object[] results = this.Invoke("GenerateSAQLicense", new object[] {
                        Machine,
                        Version,
                        Type});
            return ((string)(results[0]));
        }
        
        /// <summary>
        /// The unlock of one feature for the encrypted key: name, created, started, ended, option
        /// letter and code, or only the code when the unlock is withdrawn (Features.RecordFeature).
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://peldelia.com/SAQ/GetFeature", RequestNamespace="http://peldelia.com/SAQ/", ResponseNamespace="http://peldelia.com/SAQ/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public string[] GetFeature(string LicenseKey, string Code) {
            object[] results = this.Invoke("GetFeature", new object[] {
                        LicenseKey,
                        Code});
            return ((string[])(results[0]));
        }
        
        /// <summary>
        /// The codes of the features unlocked for the encrypted key.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://peldelia.com/SAQ/GetFeatures", RequestNamespace="http://peldelia.com/SAQ/", ResponseNamespace="http://peldelia.com/SAQ/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public string[] GetFeatures(string LicenseKey) {
            object[] results = this.Invoke("GetFeatures", new object[] {
                        LicenseKey});
            return ((string[])(results[0]));
        }
    }
    
    /// <remarks/>
    public partial class GenerateSAQLicenseCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal GenerateSAQLicenseCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        /// <remarks/>
        public string Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string)(this.results[0]));
            }
        }
    }
    
    /// <remarks/>
    public partial class GetFeatureCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal GetFeatureCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        /// <remarks/>
        public string[] Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string[])(this.results[0]));
            }
        }
    }
    
    /// <remarks/>
    public partial class GetFeaturesCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal GetFeaturesCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        /// <remarks/>
        public string[] Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string[])(this.results[0]));
            }
        }
    }
}
