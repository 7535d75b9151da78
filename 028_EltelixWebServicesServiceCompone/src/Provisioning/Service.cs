namespace Eltelix.WebServices.ServiceComponents.Provisioning {
    using System.Diagnostics;
    using System.Xml.Serialization;
    using System;
    using System.Web.Services.Protocols;
    using System.Threading;
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="BasicHttpBinding_IService", Namespace="http://www.eltelix.com/webservices/provisioning")]
    public class Service : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        private System.Threading.SendOrPostCallback GetDataSourcesOperationCompleted;
        
        private System.Threading.SendOrPostCallback SetDataSourceOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetEndpointOperationCompleted;
        
        private System.Threading.SendOrPostCallback SetDatabaseNumberOperationCompleted;
        
        private System.Threading.SendOrPostCallback ValidateCustomerInformationOperationCompleted;
        
        private System.Threading.SendOrPostCallback RemoveDataSourceOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetAdminSettingsOperationCompleted;
        
        private System.Threading.SendOrPostCallback SetAdminSettingsOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetVendorDataSourcesOperationCompleted;
        
        private System.Threading.SendOrPostCallback SetVendorDataSourceOperationCompleted;
        
        private System.Threading.SendOrPostCallback ValidateVendorAccessOperationCompleted;
        
        /// <remarks/>
        public event GetDataSourcesCompletedEventHandler GetDataSourcesCompleted;
        
        /// <remarks/>
        public event SetDataSourceCompletedEventHandler SetDataSourceCompleted;
        
        /// <remarks/>
        public event GetEndpointCompletedEventHandler GetEndpointCompleted;
        
        /// <remarks/>
        public event SetDatabaseNumberCompletedEventHandler SetDatabaseNumberCompleted;
        
        /// <remarks/>
        public event ValidateCustomerInformationCompletedEventHandler ValidateCustomerInformationCompleted;
        
        /// <remarks/>
        public event RemoveDataSourceCompletedEventHandler RemoveDataSourceCompleted;
        
        /// <remarks/>
        public event GetAdminSettingsCompletedEventHandler GetAdminSettingsCompleted;
        
        /// <remarks/>
        public event SetAdminSettingsCompletedEventHandler SetAdminSettingsCompleted;
        
        /// <remarks/>
        public event GetVendorDataSourcesCompletedEventHandler GetVendorDataSourcesCompleted;
        
        /// <remarks/>
        public event SetVendorDataSourceCompletedEventHandler SetVendorDataSourceCompleted;
        
        /// <remarks/>
        public event ValidateVendorAccessCompletedEventHandler ValidateVendorAccessCompleted;
        
        /// <remarks/>
        public Service() {
            this.Url = "http://localhost/WSProvisioning/Service.svc";
        }
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/webservices/provisioning/IService/GetDataSources", RequestNamespace="http://www.eltelix.com/webservices/provisioning", ResponseNamespace="http://www.eltelix.com/webservices/provisioning", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlArrayAttribute(IsNullable=true)]
        public DataSource[] GetDataSources([System.Xml.Serialization.XmlElementAttribute(IsNullable=true)] string endpoint, Application application, [System.Xml.Serialization.XmlIgnoreAttribute()] bool applicationSpecified) {
            object[] results = this.Invoke("GetDataSources", new object[] {
                        endpoint,
                        application,
                        applicationSpecified});
            return ((DataSource[])(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginGetDataSources(string endpoint, Application application, bool applicationSpecified, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("GetDataSources", new object[] {
                        endpoint,
                        application,
                        applicationSpecified}, callback, asyncState);
        }
        
        /// <remarks/>
        public DataSource[] EndGetDataSources(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((DataSource[])(results[0]));
        }
        
        /// <remarks/>
        public void GetDataSourcesAsync(string endpoint, Application application, bool applicationSpecified) {
            this.GetDataSourcesAsync(endpoint, application, applicationSpecified, null);
        }
        
        /// <remarks/>
        public void GetDataSourcesAsync(string endpoint, Application application, bool applicationSpecified, object userState) {
            if ((this.GetDataSourcesOperationCompleted == null)) {
                this.GetDataSourcesOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetDataSourcesOperationCompleted);
            }
            this.InvokeAsync("GetDataSources", new object[] {
                        endpoint,
                        application,
                        applicationSpecified}, this.GetDataSourcesOperationCompleted, userState);
        }
        
        private void OnGetDataSourcesOperationCompleted(object arg) {
            if ((this.GetDataSourcesCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetDataSourcesCompleted(this, new GetDataSourcesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/webservices/provisioning/IService/SetDataSource", RequestNamespace="http://www.eltelix.com/webservices/provisioning", ResponseNamespace="http://www.eltelix.com/webservices/provisioning", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(IsNullable=true)]
        public SetDataSourceReply SetDataSource(int siteID, [System.Xml.Serialization.XmlIgnoreAttribute()] bool siteIDSpecified, [System.Xml.Serialization.XmlElementAttribute(IsNullable=true)] string email, [System.Xml.Serialization.XmlElementAttribute(IsNullable=true)] string serialNumber, [System.Xml.Serialization.XmlElementAttribute(IsNullable=true)] string organizationName, [System.Xml.Serialization.XmlElementAttribute(IsNullable=true)] string endpoint, int databaseNumber, [System.Xml.Serialization.XmlIgnoreAttribute()] bool databaseNumberSpecified, int maxUsers, [System.Xml.Serialization.XmlIgnoreAttribute()] bool maxUsersSpecified, bool mobileEnterprise, [System.Xml.Serialization.XmlIgnoreAttribute()] bool mobileEnterpriseSpecified, [System.Xml.Serialization.XmlElementAttribute(IsNullable=true)] string userOrganizationalUnits, Application application, [System.Xml.Serialization.XmlIgnoreAttribute()] bool applicationSpecified) {
            object[] results = this.Invoke("SetDataSource", new object[] {
                        siteID,
                        siteIDSpecified,
                        email,
                        serialNumber,
                        organizationName,
                        endpoint,
                        databaseNumber,
                        databaseNumberSpecified,
                        maxUsers,
                        maxUsersSpecified,
                        mobileEnterprise,
                        mobileEnterpriseSpecified,
                        userOrganizationalUnits,
                        application,
                        applicationSpecified});
            return ((SetDataSourceReply)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginSetDataSource(int siteID, bool siteIDSpecified, string email, string serialNumber, string organizationName, string endpoint, int databaseNumber, bool databaseNumberSpecified, int maxUsers, bool maxUsersSpecified, bool mobileEnterprise, bool mobileEnterpriseSpecified, string userOrganizationalUnits, Application application, bool applicationSpecified, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("SetDataSource", new object[] {
                        siteID,
                        siteIDSpecified,
                        email,
                        serialNumber,
                        organizationName,
                        endpoint,
                        databaseNumber,
                        databaseNumberSpecified,
                        maxUsers,
                        maxUsersSpecified,
                        mobileEnterprise,
                        mobileEnterpriseSpecified,
                        userOrganizationalUnits,
                        application,
                        applicationSpecified}, callback, asyncState);
        }
        
        /// <remarks/>
        public SetDataSourceReply EndSetDataSource(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((SetDataSourceReply)(results[0]));
        }
        
        /// <remarks/>
        public void SetDataSourceAsync(int siteID, bool siteIDSpecified, string email, string serialNumber, string organizationName, string endpoint, int databaseNumber, bool databaseNumberSpecified, int maxUsers, bool maxUsersSpecified, bool mobileEnterprise, bool mobileEnterpriseSpecified, string userOrganizationalUnits, Application application, bool applicationSpecified) {
            this.SetDataSourceAsync(siteID, siteIDSpecified, email, serialNumber, organizationName, endpoint, databaseNumber, databaseNumberSpecified, maxUsers, maxUsersSpecified, mobileEnterprise, mobileEnterpriseSpecified, userOrganizationalUnits, application, applicationSpecified, null);
        }
        
        /// <remarks/>
        public void SetDataSourceAsync(int siteID, bool siteIDSpecified, string email, string serialNumber, string organizationName, string endpoint, int databaseNumber, bool databaseNumberSpecified, int maxUsers, bool maxUsersSpecified, bool mobileEnterprise, bool mobileEnterpriseSpecified, string userOrganizationalUnits, Application application, bool applicationSpecified, object userState) {
            if ((this.SetDataSourceOperationCompleted == null)) {
                this.SetDataSourceOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSetDataSourceOperationCompleted);
            }
            this.InvokeAsync("SetDataSource", new object[] {
                        siteID,
                        siteIDSpecified,
                        email,
                        serialNumber,
                        organizationName,
                        endpoint,
                        databaseNumber,
                        databaseNumberSpecified,
                        maxUsers,
                        maxUsersSpecified,
                        mobileEnterprise,
                        mobileEnterpriseSpecified,
                        userOrganizationalUnits,
                        application,
                        applicationSpecified}, this.SetDataSourceOperationCompleted, userState);
        }
        
        private void OnSetDataSourceOperationCompleted(object arg) {
            if ((this.SetDataSourceCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SetDataSourceCompleted(this, new SetDataSourceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/webservices/provisioning/IService/GetEndpoint", RequestNamespace="http://www.eltelix.com/webservices/provisioning", ResponseNamespace="http://www.eltelix.com/webservices/provisioning", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(IsNullable=true)]
        public GetEndpointReply GetEndpoint([System.Xml.Serialization.XmlElementAttribute(IsNullable=true)] string key, Application application, [System.Xml.Serialization.XmlIgnoreAttribute()] bool applicationSpecified) {
            object[] results = this.Invoke("GetEndpoint", new object[] {
                        key,
                        application,
                        applicationSpecified});
            return ((GetEndpointReply)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginGetEndpoint(string key, Application application, bool applicationSpecified, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("GetEndpoint", new object[] {
                        key,
                        application,
                        applicationSpecified}, callback, asyncState);
        }
        
        /// <remarks/>
        public GetEndpointReply EndGetEndpoint(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((GetEndpointReply)(results[0]));
        }
        
        /// <remarks/>
        public void GetEndpointAsync(string key, Application application, bool applicationSpecified) {
            this.GetEndpointAsync(key, application, applicationSpecified, null);
        }
        
        /// <remarks/>
        public void GetEndpointAsync(string key, Application application, bool applicationSpecified, object userState) {
            if ((this.GetEndpointOperationCompleted == null)) {
                this.GetEndpointOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetEndpointOperationCompleted);
            }
            this.InvokeAsync("GetEndpoint", new object[] {
                        key,
                        application,
                        applicationSpecified}, this.GetEndpointOperationCompleted, userState);
        }
        
        private void OnGetEndpointOperationCompleted(object arg) {
            if ((this.GetEndpointCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetEndpointCompleted(this, new GetEndpointCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/webservices/provisioning/IService/SetDatabaseNumber", RequestNamespace="http://www.eltelix.com/webservices/provisioning", ResponseNamespace="http://www.eltelix.com/webservices/provisioning", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void SetDatabaseNumber([System.Xml.Serialization.XmlElementAttribute(IsNullable=true)] string key, [System.Xml.Serialization.XmlElementAttribute(IsNullable=true)] string serialNumber, int databaseNumber, [System.Xml.Serialization.XmlIgnoreAttribute()] bool databaseNumberSpecified, Application application, [System.Xml.Serialization.XmlIgnoreAttribute()] bool applicationSpecified, [System.Xml.Serialization.XmlElementAttribute(IsNullable=true)] string authKey) {
            this.Invoke("SetDatabaseNumber", new object[] {
                        key,
                        serialNumber,
                        databaseNumber,
                        databaseNumberSpecified,
                        application,
                        applicationSpecified,
                        authKey});
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginSetDatabaseNumber(string key, string serialNumber, int databaseNumber, bool databaseNumberSpecified, Application application, bool applicationSpecified, string authKey, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("SetDatabaseNumber", new object[] {
                        key,
                        serialNumber,
                        databaseNumber,
                        databaseNumberSpecified,
                        application,
                        applicationSpecified,
                        authKey}, callback, asyncState);
        }
        
        /// <remarks/>
        public void EndSetDatabaseNumber(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        /// <remarks/>
        public void SetDatabaseNumberAsync(string key, string serialNumber, int databaseNumber, bool databaseNumberSpecified, Application application, bool applicationSpecified, string authKey) {
            this.SetDatabaseNumberAsync(key, serialNumber, databaseNumber, databaseNumberSpecified, application, applicationSpecified, authKey, null);
        }
        
        /// <remarks/>
        public void SetDatabaseNumberAsync(string key, string serialNumber, int databaseNumber, bool databaseNumberSpecified, Application application, bool applicationSpecified, string authKey, object userState) {
            if ((this.SetDatabaseNumberOperationCompleted == null)) {
                this.SetDatabaseNumberOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSetDatabaseNumberOperationCompleted);
            }
            this.InvokeAsync("SetDatabaseNumber", new object[] {
                        key,
                        serialNumber,
                        databaseNumber,
                        databaseNumberSpecified,
                        application,
                        applicationSpecified,
                        authKey}, this.SetDatabaseNumberOperationCompleted, userState);
        }
        
        private void OnSetDatabaseNumberOperationCompleted(object arg) {
            if ((this.SetDatabaseNumberCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SetDatabaseNumberCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/webservices/provisioning/IService/ValidateCustomerInformation", RequestNamespace="http://www.eltelix.com/webservices/provisioning", ResponseNamespace="http://www.eltelix.com/webservices/provisioning", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void ValidateCustomerInformation(int siteID, [System.Xml.Serialization.XmlIgnoreAttribute()] bool siteIDSpecified, [System.Xml.Serialization.XmlElementAttribute(IsNullable=true)] string email, [System.Xml.Serialization.XmlElementAttribute(IsNullable=true)] string serialNumber, out bool ValidateCustomerInformationResult, [System.Xml.Serialization.XmlIgnoreAttribute()] out bool ValidateCustomerInformationResultSpecified) {
            object[] results = this.Invoke("ValidateCustomerInformation", new object[] {
                        siteID,
                        siteIDSpecified,
                        email,
                        serialNumber});
            ValidateCustomerInformationResult = ((bool)(results[0]));
            ValidateCustomerInformationResultSpecified = ((bool)(results[1]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginValidateCustomerInformation(int siteID, bool siteIDSpecified, string email, string serialNumber, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("ValidateCustomerInformation", new object[] {
                        siteID,
                        siteIDSpecified,
                        email,
                        serialNumber}, callback, asyncState);
        }
        
        /// <remarks/>
        public void EndValidateCustomerInformation(System.IAsyncResult asyncResult, out bool ValidateCustomerInformationResult, out bool ValidateCustomerInformationResultSpecified) {
            object[] results = this.EndInvoke(asyncResult);
            ValidateCustomerInformationResult = ((bool)(results[0]));
            ValidateCustomerInformationResultSpecified = ((bool)(results[1]));
        }
        
        /// <remarks/>
        public void ValidateCustomerInformationAsync(int siteID, bool siteIDSpecified, string email, string serialNumber) {
            this.ValidateCustomerInformationAsync(siteID, siteIDSpecified, email, serialNumber, null);
        }
        
        /// <remarks/>
        public void ValidateCustomerInformationAsync(int siteID, bool siteIDSpecified, string email, string serialNumber, object userState) {
            if ((this.ValidateCustomerInformationOperationCompleted == null)) {
                this.ValidateCustomerInformationOperationCompleted = new System.Threading.SendOrPostCallback(this.OnValidateCustomerInformationOperationCompleted);
            }
            this.InvokeAsync("ValidateCustomerInformation", new object[] {
                        siteID,
                        siteIDSpecified,
                        email,
                        serialNumber}, this.ValidateCustomerInformationOperationCompleted, userState);
        }
        
        private void OnValidateCustomerInformationOperationCompleted(object arg) {
            if ((this.ValidateCustomerInformationCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ValidateCustomerInformationCompleted(this, new ValidateCustomerInformationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/webservices/provisioning/IService/RemoveDataSource", RequestNamespace="http://www.eltelix.com/webservices/provisioning", ResponseNamespace="http://www.eltelix.com/webservices/provisioning", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void RemoveDataSource([System.Xml.Serialization.XmlElementAttribute(IsNullable=true)] string key, [System.Xml.Serialization.XmlElementAttribute(IsNullable=true)] string serialNumber, Application application, [System.Xml.Serialization.XmlIgnoreAttribute()] bool applicationSpecified, [System.Xml.Serialization.XmlElementAttribute(IsNullable=true)] string authKey) {
            this.Invoke("RemoveDataSource", new object[] {
                        key,
                        serialNumber,
                        application,
                        applicationSpecified,
                        authKey});
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginRemoveDataSource(string key, string serialNumber, Application application, bool applicationSpecified, string authKey, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("RemoveDataSource", new object[] {
                        key,
                        serialNumber,
                        application,
                        applicationSpecified,
                        authKey}, callback, asyncState);
        }
        
        /// <remarks/>
        public void EndRemoveDataSource(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        /// <remarks/>
        public void RemoveDataSourceAsync(string key, string serialNumber, Application application, bool applicationSpecified, string authKey) {
            this.RemoveDataSourceAsync(key, serialNumber, application, applicationSpecified, authKey, null);
        }
        
        /// <remarks/>
        public void RemoveDataSourceAsync(string key, string serialNumber, Application application, bool applicationSpecified, string authKey, object userState) {
            if ((this.RemoveDataSourceOperationCompleted == null)) {
                this.RemoveDataSourceOperationCompleted = new System.Threading.SendOrPostCallback(this.OnRemoveDataSourceOperationCompleted);
            }
            this.InvokeAsync("RemoveDataSource", new object[] {
                        key,
                        serialNumber,
                        application,
                        applicationSpecified,
                        authKey}, this.RemoveDataSourceOperationCompleted, userState);
        }
        
        private void OnRemoveDataSourceOperationCompleted(object arg) {
            if ((this.RemoveDataSourceCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.RemoveDataSourceCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/webservices/provisioning/IService/GetAdminSettings", RequestNamespace="http://www.eltelix.com/webservices/provisioning", ResponseNamespace="http://www.eltelix.com/webservices/provisioning", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(IsNullable=true)]
        public GetAdminSettingsReply GetAdminSettings(int siteID, [System.Xml.Serialization.XmlIgnoreAttribute()] bool siteIDSpecified, [System.Xml.Serialization.XmlElementAttribute(IsNullable=true)] string serialNumber, Application application, [System.Xml.Serialization.XmlIgnoreAttribute()] bool applicationSpecified) {
            object[] results = this.Invoke("GetAdminSettings", new object[] {
                        siteID,
                        siteIDSpecified,
                        serialNumber,
                        application,
                        applicationSpecified});
            return ((GetAdminSettingsReply)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginGetAdminSettings(int siteID, bool siteIDSpecified, string serialNumber, Application application, bool applicationSpecified, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("GetAdminSettings", new object[] {
                        siteID,
                        siteIDSpecified,
                        serialNumber,
                        application,
                        applicationSpecified}, callback, asyncState);
        }
        
        /// <remarks/>
        public GetAdminSettingsReply EndGetAdminSettings(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((GetAdminSettingsReply)(results[0]));
        }
        
        /// <remarks/>
        public void GetAdminSettingsAsync(int siteID, bool siteIDSpecified, string serialNumber, Application application, bool applicationSpecified) {
            this.GetAdminSettingsAsync(siteID, siteIDSpecified, serialNumber, application, applicationSpecified, null);
        }
        
        /// <remarks/>
        public void GetAdminSettingsAsync(int siteID, bool siteIDSpecified, string serialNumber, Application application, bool applicationSpecified, object userState) {
            if ((this.GetAdminSettingsOperationCompleted == null)) {
                this.GetAdminSettingsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetAdminSettingsOperationCompleted);
            }
            this.InvokeAsync("GetAdminSettings", new object[] {
                        siteID,
                        siteIDSpecified,
                        serialNumber,
                        application,
                        applicationSpecified}, this.GetAdminSettingsOperationCompleted, userState);
        }
        
        private void OnGetAdminSettingsOperationCompleted(object arg) {
            if ((this.GetAdminSettingsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetAdminSettingsCompleted(this, new GetAdminSettingsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/webservices/provisioning/IService/SetAdminSettings", RequestNamespace="http://www.eltelix.com/webservices/provisioning", ResponseNamespace="http://www.eltelix.com/webservices/provisioning", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void SetAdminSettings(int siteID, [System.Xml.Serialization.XmlIgnoreAttribute()] bool siteIDSpecified, [System.Xml.Serialization.XmlElementAttribute(IsNullable=true)] string serialNumber, int maxUsers, [System.Xml.Serialization.XmlIgnoreAttribute()] bool maxUsersSpecified, bool mobileEnterprise, [System.Xml.Serialization.XmlIgnoreAttribute()] bool mobileEnterpriseSpecified, Application application, [System.Xml.Serialization.XmlIgnoreAttribute()] bool applicationSpecified, [System.Xml.Serialization.XmlElementAttribute(IsNullable=true)] string authKey) {
            this.Invoke("SetAdminSettings", new object[] {
                        siteID,
                        siteIDSpecified,
                        serialNumber,
                        maxUsers,
                        maxUsersSpecified,
                        mobileEnterprise,
                        mobileEnterpriseSpecified,
                        application,
                        applicationSpecified,
                        authKey});
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginSetAdminSettings(int siteID, bool siteIDSpecified, string serialNumber, int maxUsers, bool maxUsersSpecified, bool mobileEnterprise, bool mobileEnterpriseSpecified, Application application, bool applicationSpecified, string authKey, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("SetAdminSettings", new object[] {
                        siteID,
                        siteIDSpecified,
                        serialNumber,
                        maxUsers,
                        maxUsersSpecified,
                        mobileEnterprise,
                        mobileEnterpriseSpecified,
                        application,
                        applicationSpecified,
                        authKey}, callback, asyncState);
        }
        
        /// <remarks/>
        public void EndSetAdminSettings(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        /// <remarks/>
        public void SetAdminSettingsAsync(int siteID, bool siteIDSpecified, string serialNumber, int maxUsers, bool maxUsersSpecified, bool mobileEnterprise, bool mobileEnterpriseSpecified, Application application, bool applicationSpecified, string authKey) {
            this.SetAdminSettingsAsync(siteID, siteIDSpecified, serialNumber, maxUsers, maxUsersSpecified, mobileEnterprise, mobileEnterpriseSpecified, application, applicationSpecified, authKey, null);
        }
        
        /// <remarks/>
        public void SetAdminSettingsAsync(int siteID, bool siteIDSpecified, string serialNumber, int maxUsers, bool maxUsersSpecified, bool mobileEnterprise, bool mobileEnterpriseSpecified, Application application, bool applicationSpecified, string authKey, object userState) {
            if ((this.SetAdminSettingsOperationCompleted == null)) {
                this.SetAdminSettingsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSetAdminSettingsOperationCompleted);
            }
            this.InvokeAsync("SetAdminSettings", new object[] {
                        siteID,
                        siteIDSpecified,
                        serialNumber,
                        maxUsers,
                        maxUsersSpecified,
                        mobileEnterprise,
                        mobileEnterpriseSpecified,
                        application,
                        applicationSpecified,
                        authKey}, this.SetAdminSettingsOperationCompleted, userState);
        }
        
        private void OnSetAdminSettingsOperationCompleted(object arg) {
            if ((this.SetAdminSettingsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SetAdminSettingsCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/webservices/provisioning/IService/GetVendorDataSources", RequestNamespace="http://www.eltelix.com/webservices/provisioning", ResponseNamespace="http://www.eltelix.com/webservices/provisioning", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlArrayAttribute(IsNullable=true)]
        public VendorDataSource[] GetVendorDataSources([System.Xml.Serialization.XmlElementAttribute(IsNullable=true)] string serialNumber, Application application, [System.Xml.Serialization.XmlIgnoreAttribute()] bool applicationSpecified, [System.Xml.Serialization.XmlElementAttribute(IsNullable=true)] string authKey) {
            object[] results = this.Invoke("GetVendorDataSources", new object[] {
                        serialNumber,
                        application,
                        applicationSpecified,
                        authKey});
            return ((VendorDataSource[])(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginGetVendorDataSources(string serialNumber, Application application, bool applicationSpecified, string authKey, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("GetVendorDataSources", new object[] {
                        serialNumber,
                        application,
                        applicationSpecified,
                        authKey}, callback, asyncState);
        }
        
        /// <remarks/>
        public VendorDataSource[] EndGetVendorDataSources(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((VendorDataSource[])(results[0]));
        }
        
        /// <remarks/>
        public void GetVendorDataSourcesAsync(string serialNumber, Application application, bool applicationSpecified, string authKey) {
            this.GetVendorDataSourcesAsync(serialNumber, application, applicationSpecified, authKey, null);
        }
        
        /// <remarks/>
        public void GetVendorDataSourcesAsync(string serialNumber, Application application, bool applicationSpecified, string authKey, object userState) {
            if ((this.GetVendorDataSourcesOperationCompleted == null)) {
                this.GetVendorDataSourcesOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetVendorDataSourcesOperationCompleted);
            }
            this.InvokeAsync("GetVendorDataSources", new object[] {
                        serialNumber,
                        application,
                        applicationSpecified,
                        authKey}, this.GetVendorDataSourcesOperationCompleted, userState);
        }
        
        private void OnGetVendorDataSourcesOperationCompleted(object arg) {
            if ((this.GetVendorDataSourcesCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetVendorDataSourcesCompleted(this, new GetVendorDataSourcesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/webservices/provisioning/IService/SetVendorDataSource", RequestNamespace="http://www.eltelix.com/webservices/provisioning", ResponseNamespace="http://www.eltelix.com/webservices/provisioning", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void SetVendorDataSource([System.Xml.Serialization.XmlElementAttribute(IsNullable=true)] string vendorID, string dataSourceID, bool enable, [System.Xml.Serialization.XmlIgnoreAttribute()] bool enableSpecified, [System.Xml.Serialization.XmlElementAttribute(IsNullable=true)] string authKey) {
            this.Invoke("SetVendorDataSource", new object[] {
                        vendorID,
                        dataSourceID,
                        enable,
                        enableSpecified,
                        authKey});
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginSetVendorDataSource(string vendorID, string dataSourceID, bool enable, bool enableSpecified, string authKey, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("SetVendorDataSource", new object[] {
                        vendorID,
                        dataSourceID,
                        enable,
                        enableSpecified,
                        authKey}, callback, asyncState);
        }
        
        /// <remarks/>
        public void EndSetVendorDataSource(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        /// <remarks/>
        public void SetVendorDataSourceAsync(string vendorID, string dataSourceID, bool enable, bool enableSpecified, string authKey) {
            this.SetVendorDataSourceAsync(vendorID, dataSourceID, enable, enableSpecified, authKey, null);
        }
        
        /// <remarks/>
        public void SetVendorDataSourceAsync(string vendorID, string dataSourceID, bool enable, bool enableSpecified, string authKey, object userState) {
            if ((this.SetVendorDataSourceOperationCompleted == null)) {
                this.SetVendorDataSourceOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSetVendorDataSourceOperationCompleted);
            }
            this.InvokeAsync("SetVendorDataSource", new object[] {
                        vendorID,
                        dataSourceID,
                        enable,
                        enableSpecified,
                        authKey}, this.SetVendorDataSourceOperationCompleted, userState);
        }
        
        private void OnSetVendorDataSourceOperationCompleted(object arg) {
            if ((this.SetVendorDataSourceCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SetVendorDataSourceCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/webservices/provisioning/IService/ValidateVendorAccess", RequestNamespace="http://www.eltelix.com/webservices/provisioning", ResponseNamespace="http://www.eltelix.com/webservices/provisioning", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void ValidateVendorAccess([System.Xml.Serialization.XmlElementAttribute(IsNullable=true)] string vendorID, [System.Xml.Serialization.XmlElementAttribute(IsNullable=true)] string vendorKey, string dataSourceID, [System.Xml.Serialization.XmlElementAttribute(IsNullable=true)] string authKey, out bool ValidateVendorAccessResult, [System.Xml.Serialization.XmlIgnoreAttribute()] out bool ValidateVendorAccessResultSpecified) {
            object[] results = this.Invoke("ValidateVendorAccess", new object[] {
                        vendorID,
                        vendorKey,
                        dataSourceID,
                        authKey});
            ValidateVendorAccessResult = ((bool)(results[0]));
            ValidateVendorAccessResultSpecified = ((bool)(results[1]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginValidateVendorAccess(string vendorID, string vendorKey, string dataSourceID, string authKey, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("ValidateVendorAccess", new object[] {
                        vendorID,
                        vendorKey,
                        dataSourceID,
                        authKey}, callback, asyncState);
        }
        
        /// <remarks/>
        public void EndValidateVendorAccess(System.IAsyncResult asyncResult, out bool ValidateVendorAccessResult, out bool ValidateVendorAccessResultSpecified) {
            object[] results = this.EndInvoke(asyncResult);
            ValidateVendorAccessResult = ((bool)(results[0]));
            ValidateVendorAccessResultSpecified = ((bool)(results[1]));
        }
        
        /// <remarks/>
        public void ValidateVendorAccessAsync(string vendorID, string vendorKey, string dataSourceID, string authKey) {
            this.ValidateVendorAccessAsync(vendorID, vendorKey, dataSourceID, authKey, null);
        }
        
        /// <remarks/>
        public void ValidateVendorAccessAsync(string vendorID, string vendorKey, string dataSourceID, string authKey, object userState) {
            if ((this.ValidateVendorAccessOperationCompleted == null)) {
                this.ValidateVendorAccessOperationCompleted = new System.Threading.SendOrPostCallback(this.OnValidateVendorAccessOperationCompleted);
            }
            this.InvokeAsync("ValidateVendorAccess", new object[] {
                        vendorID,
                        vendorKey,
                        dataSourceID,
                        authKey}, this.ValidateVendorAccessOperationCompleted, userState);
        }
        
        private void OnValidateVendorAccessOperationCompleted(object arg) {
            if ((this.ValidateVendorAccessCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ValidateVendorAccessCompleted(this, new ValidateVendorAccessCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        public new void CancelAsync(object userState) {
            base.CancelAsync(userState);
        }
    }
}
