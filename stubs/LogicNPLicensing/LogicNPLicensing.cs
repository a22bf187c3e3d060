// STAND-IN for the interop assembly of the licensing ActiveX control (Interop.LogicNPLicensing.dll).
// There is no COM here, so this is a plain managed replacement with only the types that 001, 011,
// 004 and 012 use. It ALWAYS REFUSES: no licence is ever valid, the licence service gives no code,
// and no key is made or stored. Settings that callers write are kept and read back.
namespace LogicNPLicensing
{
    using System;

    public enum LicenseStatus { LS_Valid = 0, LS_NoValidLicense = 4 }
    // 004 names the file mode LS_File, 012 names it lsmFile: both spellings, one value.
    public enum LicenseStorageMode { LS_File = 1, lsmFile = LS_File }
    public enum LicenseFeatures { }
    public enum ServiceParamEncryptionMode { }
    public enum SerialValidationResult { }
    public enum MachineCodeValidationResult { }
    public enum FloatingHeartBeatResult { }
    public enum DefaultableBoolean { }
    public interface UsageReport { }

    public delegate void _DCryptoLicenseEvents_CumulativeRunTimeExceededEventHandler();
    public delegate void _DCryptoLicenseEvents_RunTimeExceededEventHandler();
    public delegate void _DCryptoLicenseEvents_GetLocalMachineCodeEventHandler(ref object machineCode);
    public delegate void _DCryptoLicenseEvents_IsMachineCodeValidEventHandler(ref MachineCodeValidationResult isValid);
    public delegate void _DCryptoLicenseEvents_FloatingHeartBeatEventHandler(FloatingHeartBeatResult result, bool exceptionOccurred);
    public delegate void _DCryptoLicenseEvents_LeaseExpiredEventHandler();
    public delegate void _DCryptoLicenseEvents_IsDeactivationRecordPresentEventHandler(string recordID, ref DefaultableBoolean eventResult);
    public delegate void _DCryptoLicenseEvents_CreateDeactivationRecordEventHandler(string recordID, ref DefaultableBoolean eventResult);
    public delegate void _DCryptoLicenseEvents_DeleteDeactivationRecordEventHandler(string recordID, ref DefaultableBoolean eventResult);
    public delegate void _DCryptoLicenseEvents_SaveEvaluationInfoEventHandler(object evalData, ref bool handled);
    public delegate void _DCryptoLicenseEvents_LoadEvaluationInfoEventHandler(ref object evalData);
    public delegate void _DCryptoLicenseEvents_SaveCustomInfoEventHandler(object customInfoData, ref bool handled);
    public delegate void _DCryptoLicenseEvents_LoadCustomInfoEventHandler(ref object customInfoData);

    public interface _DCryptoLicenseEvents
    {
        void CumulativeRunTimeExceeded();
        void RunTimeExceeded();
        void GetLocalMachineCode(ref object machineCode);
        void IsMachineCodeValid(ref MachineCodeValidationResult isValid);
        void FloatingHeartBeat(FloatingHeartBeatResult result, bool exceptionOccurred);
        void LeaseExpired();
        void IsDeactivationRecordPresent(string recordID, ref DefaultableBoolean eventResult);
        void CreateDeactivationRecord(string recordID, ref DefaultableBoolean eventResult);
        void DeleteDeactivationRecord(string recordID, ref DefaultableBoolean eventResult);
        void SaveEvaluationInfo(object evalData, ref bool handled);
        void LoadEvaluationInfo(ref object evalData);
        void SaveCustomInfo(object customInfoData, ref bool handled);
        void LoadCustomInfo(ref object customInfoData);
    }

    public interface _DCryptoLicenseEvents_Event
    {
        event _DCryptoLicenseEvents_CumulativeRunTimeExceededEventHandler CumulativeRunTimeExceeded;
        event _DCryptoLicenseEvents_RunTimeExceededEventHandler RunTimeExceeded;
        event _DCryptoLicenseEvents_GetLocalMachineCodeEventHandler GetLocalMachineCode;
        event _DCryptoLicenseEvents_IsMachineCodeValidEventHandler IsMachineCodeValid;
        event _DCryptoLicenseEvents_FloatingHeartBeatEventHandler FloatingHeartBeat;
        event _DCryptoLicenseEvents_LeaseExpiredEventHandler LeaseExpired;
        event _DCryptoLicenseEvents_IsDeactivationRecordPresentEventHandler IsDeactivationRecordPresent;
        event _DCryptoLicenseEvents_CreateDeactivationRecordEventHandler CreateDeactivationRecord;
        event _DCryptoLicenseEvents_DeleteDeactivationRecordEventHandler DeleteDeactivationRecord;
        event _DCryptoLicenseEvents_SaveEvaluationInfoEventHandler SaveEvaluationInfo;
        event _DCryptoLicenseEvents_LoadEvaluationInfoEventHandler LoadEvaluationInfo;
        event _DCryptoLicenseEvents_SaveCustomInfoEventHandler SaveCustomInfo;
        event _DCryptoLicenseEvents_LoadCustomInfoEventHandler LoadCustomInfo;
    }

    public interface _DCryptoLicense
    {
        string LicenseCode { get; set; }
        string ValidationKey { get; set; }
        LicenseStorageMode StorageMode { get; set; }
        string FileStoragePath { get; set; }
        string RegistryStoragePath { get; set; }
        short MaxActivations { get; }
        short MaxUsageDays { get; }
        short MaxUniqueUsageDays { get; }
        short MaxExecutions { get; }
        LicenseFeatures Features { get; }
        DateTime DateGenerated { get; }
        DateTime DateExpires { get; }
        string UserData { get; }
        LicenseStatus Status { get; }
        bool ActivationsAreFloating { get; }
        short CurrentExecutions { get; set; }
        short CurrentUsageDays { get; set; }
        short CurrentUniqueUsageDays { get; set; }
        short CurrentCumulativeRuntime { get; set; }
        bool HasDateExpires { get; }
        bool HasFeatures { get; }
        bool HasMachineCode { get; }
        bool HasMaxActivations { get; }
        bool HasMaxCumulativeRuntime { get; }
        bool HasMaxExecutions { get; }
        bool HasMaxInstances { get; }
        bool HasMaxRuntime { get; }
        bool HasMaxUniqueUsageDays { get; }
        bool HasMaxUsageDays { get; }
        bool HasNumberOfUsers { get; }
        bool HasUserData { get; }
        string LicenseServiceURL { get; set; }
        int MaxCumulativeRuntime { get; }
        short MaxInstances { get; }
        int MaxRuntime { get; }
        short NumberOfUsers { get; }
        bool NotifyServiceOnValidation { get; }
        string MachineCodeAsString { get; }
        string LocalMachineCodeAsString { get; }
        object LocalMachineCode { get; }
        object MachineCode { get; }
        DateTime DateLastUsed { get; }
        short RemainingCumulativeRuntime { get; }
        short RemainingExecutions { get; }
        short RemainingUniqueUsageDays { get; }
        short RemainingUsageDays { get; }
        string ID { get; }
        bool UseHashedMachineCode { get; set; }
        bool EnableTamperChecking { get; }
        string LicenseServiceSettingsFilePath { get; set; }
        bool EnableAntiDebuggerProtection { get; }
        bool DetectDateRollback { get; set; }
        bool VerifyLocalTimeInService { get; set; }
        int FloatingLeasePeriod { get; set; }
        bool HasFloatingLeasePeriod { get; set; }
        int FloatingHeartBeatInterval { get; set; }
        bool HasFloatingHeartBeatInterval { get; set; }
        bool DisallowInRemoteSession { get; set; }
        DateTime LeaseExpires { get; set; }
        bool HasLeaseExpires { get; set; }
        bool HasLicenseServerMachineCode { get; set; }
        object LicenseServerMachineCode { get; set; }
        string LicServerMachineCodeAsString { get; set; }
        string ActivationContext { get; set; }
        short RemainingRuntime { get; set; }
        short CurrentRuntime { get; set; }
        short CurrentInstances { get; set; }
        short RemainingInstances { get; set; }
        bool IncludeProcessIDInMachineCode { get; set; }
        string ProfileName { get; set; }
        bool HasProfileName { get; set; }
        ServiceParamEncryptionMode ServiceParamEncryptionMode { get; set; }
        bool HasFeaturesEx { get; set; }
        bool ReleaseHeartbeatSlotOnDispose { get; set; }
        bool DisableInLicenseService();
        void ResetStatus();
        void RemoveCustomInfo(string key);
        bool TryGetCustomInfo(string key, ref string value);
        void SetCustomInfo(string key, string value);
        void ResetCustomInfo();
        bool IsCurrentMachineActivated();
        UsageReport CreateUsageReport();
        string GetLicenseStatusAsString();
        string GetStatusExceptionMessage(LicenseStatus statusCode);
        bool RenewLicense(string userData);
        bool UpdateLicense(string userData);
        string GetRecordGUID(string recordKey);
        string GetSerialFromProfile(string profileName);
        int GetRemainingActivationCount();
        string GetUserDataFieldValue(string fieldName, string separator);
        string GetAllStatusExceptionsAsString();
        bool RetriveLicenseCodeFromService(string filename);
        string DeactivateLicenseService();
        LicenseStatus RenewLease();
        bool SurrenderLease();
        void AboutBox();
        string DecryptString(string str);
        void Dispose();
        string EncryptString(string str);
        string QueryWebService(string methodName, object paramNames, object paramValues);
        bool Remove();
        bool IsFeaturePresent(int feature, bool considerHigherFeatures);
        bool IsEvaluationExpired();
        bool IsEvaluationLicense();
        bool GetLicenseFromProfile(string profileName, string userData);
        string EncodeToBase64String(object dataBlob);
        object DecodeFromBase64String(string encodedStr);
        void ResetEvaluationInfo();
        bool IsEvaluationTampered();
        bool IsLicenseDisabledInService();
        string Deactivate();
        bool ValidateSignature();
        string EncodeToBase32String(object dataBlob);
        object DecodeFromBase32String(string encodedStr);
        string Base32StringToBase64String(string base32String);
        string Base64StringToBase32String(string base64String);
        bool IsSerial(string serialSting);
        SerialValidationResult GetLicenseFromSerial(string serial, string userData);
        bool IsFeaturePresentEx(int bitNum, bool considerHigherFeatures);
        string DeactivateLocally();
        bool DeleteDeactivationRecord();
        int GetCurrentActivationCount();
        string PingLicenseService();
        bool EnableInLicenseService();
        bool Load();
        bool Save();
        void CopySettingsFrom(object src);
    }

    /// <summary>The licensing component: every check answers "no valid licence".</summary>
    public class CryptoLicense : _DCryptoLicense
    {
        public string LicenseCode { get; set; } = "";
        public string ValidationKey { get; set; } = "";
        public LicenseStorageMode StorageMode { get; set; }
        public string FileStoragePath { get; set; } = "";
        public string RegistryStoragePath { get; set; } = "";
        public short MaxActivations => 0;
        public short MaxUsageDays => 0;
        public short MaxUniqueUsageDays => 0;
        public short MaxExecutions => 0;
        public LicenseFeatures Features => default;
        public DateTime DateGenerated => DateTime.MinValue;
        public DateTime DateExpires => DateTime.MinValue;
        public string UserData => "";
        /// <summary>
        /// In this stub the status is fixed at LS_NoValidLicense whatever LicenseCode and
        /// ValidationKey hold, unlike the LogicNP component, which reports the result of validating
        /// the licence code.
        /// </summary>
        public LicenseStatus Status => LicenseStatus.LS_NoValidLicense;
        public bool ActivationsAreFloating => false;
        public short CurrentExecutions { get; set; }
        public short CurrentUsageDays { get; set; }
        public short CurrentUniqueUsageDays { get; set; }
        public short CurrentCumulativeRuntime { get; set; }
        public bool HasDateExpires => false;
        public bool HasFeatures => false;
        public bool HasMachineCode => false;
        public bool HasMaxActivations => false;
        public bool HasMaxCumulativeRuntime => false;
        public bool HasMaxExecutions => false;
        public bool HasMaxInstances => false;
        public bool HasMaxRuntime => false;
        public bool HasMaxUniqueUsageDays => false;
        public bool HasMaxUsageDays => false;
        public bool HasNumberOfUsers => false;
        public bool HasUserData => false;
        public string LicenseServiceURL { get; set; } = "";
        public int MaxCumulativeRuntime => 0;
        public short MaxInstances => 0;
        public int MaxRuntime => 0;
        public short NumberOfUsers => 0;
        public bool NotifyServiceOnValidation => false;
        public string MachineCodeAsString => "";
        /// <summary>
        /// This stub uses the computer name as the machine code, unlike the LogicNP component,
        /// which derives it from the machine's hardware.
        /// </summary>
        public string LocalMachineCodeAsString => Environment.MachineName;
        public object LocalMachineCode => LocalMachineCodeAsString;
        public object MachineCode => null;
        public DateTime DateLastUsed => DateTime.MinValue;
        public short RemainingCumulativeRuntime => 0;
        public short RemainingExecutions => 0;
        public short RemainingUniqueUsageDays => 0;
        public short RemainingUsageDays => 0;
        public string ID => "";
        public bool UseHashedMachineCode { get; set; }
        public bool EnableTamperChecking => false;
        public string LicenseServiceSettingsFilePath { get; set; } = "";
        public bool EnableAntiDebuggerProtection => false;
        public bool DetectDateRollback { get; set; }
        public bool VerifyLocalTimeInService { get; set; }
        public int FloatingLeasePeriod { get; set; }
        public bool HasFloatingLeasePeriod { get; set; }
        public int FloatingHeartBeatInterval { get; set; }
        public bool HasFloatingHeartBeatInterval { get; set; }
        public bool DisallowInRemoteSession { get; set; }
        public DateTime LeaseExpires { get; set; }
        public bool HasLeaseExpires { get; set; }
        public bool HasLicenseServerMachineCode { get; set; }
        public object LicenseServerMachineCode { get; set; }
        public string LicServerMachineCodeAsString { get; set; } = "";
        public string ActivationContext { get; set; } = "";
        public short RemainingRuntime { get; set; }
        public short CurrentRuntime { get; set; }
        public short CurrentInstances { get; set; }
        public short RemainingInstances { get; set; }
        public bool IncludeProcessIDInMachineCode { get; set; }
        public string ProfileName { get; set; } = "";
        public bool HasProfileName { get; set; }
        public ServiceParamEncryptionMode ServiceParamEncryptionMode { get; set; }
        public bool HasFeaturesEx { get; set; }
        public bool ReleaseHeartbeatSlotOnDispose { get; set; }
        public bool DisableInLicenseService() => false;
        public void ResetStatus() { }
        public void RemoveCustomInfo(string key) { }
        public bool TryGetCustomInfo(string key, ref string value) => false;
        /// <summary>
        /// This stub discards custom info, and TryGetCustomInfo always returns false, unlike the
        /// LogicNP component, which stores the value and returns it again.
        /// </summary>
        public void SetCustomInfo(string key, string value) { }
        public void ResetCustomInfo() { }
        public bool IsCurrentMachineActivated() => false;
        public UsageReport CreateUsageReport() => throw NotHere();
        public string GetLicenseStatusAsString() => Status.ToString();
        public string GetStatusExceptionMessage(LicenseStatus statusCode) => statusCode.ToString();
        public bool RenewLicense(string userData) => false;
        public bool UpdateLicense(string userData) => false;
        public string GetRecordGUID(string recordKey) => "";
        public string GetSerialFromProfile(string profileName) => "";
        public int GetRemainingActivationCount() => 0;
        public string GetUserDataFieldValue(string fieldName, string separator) => "";
        public string GetAllStatusExceptionsAsString() => Status.ToString();
        public bool RetriveLicenseCodeFromService(string filename) => false;
        public string DeactivateLicenseService() => "";
        public LicenseStatus RenewLease() => Status;
        public bool SurrenderLease() => false;
        public void AboutBox() => throw NotHere();
        /// <summary>
        /// This stub throws NotSupportedException, unlike the LogicNP component, which decrypts the
        /// string.
        /// </summary>
        public string DecryptString(string str) => throw NotHere();
        public void Dispose() { }
        /// <summary>
        /// This stub throws NotSupportedException, unlike the LogicNP component, which encrypts the
        /// string.
        /// </summary>
        public string EncryptString(string str) => throw NotHere();
        public string QueryWebService(string methodName, object paramNames, object paramValues) => "";
        public bool Remove() => false;
        public bool IsFeaturePresent(int feature, bool considerHigherFeatures) => false;
        /// <summary>
        /// This stub always answers true, unlike the LogicNP component, which checks the evaluation
        /// limits of the licence.
        /// </summary>
        public bool IsEvaluationExpired() => true;
        public bool IsEvaluationLicense() => false;
        public bool GetLicenseFromProfile(string profileName, string userData) => false;
        /// <summary>
        /// This stub throws NotSupportedException here and in the other Base64 and Base32
        /// conversions below, unlike the LogicNP component, which performs the encoding.
        /// </summary>
        public string EncodeToBase64String(object dataBlob) => throw NotHere();
        public object DecodeFromBase64String(string encodedStr) => throw NotHere();
        public void ResetEvaluationInfo() { }
        public bool IsEvaluationTampered() => false;
        public bool IsLicenseDisabledInService() => false;
        public string Deactivate() => "";
        public bool ValidateSignature() => false;
        public string EncodeToBase32String(object dataBlob) => throw NotHere();
        public object DecodeFromBase32String(string encodedStr) => throw NotHere();
        public string Base32StringToBase64String(string base32String) => throw NotHere();
        public string Base64StringToBase32String(string base64String) => throw NotHere();
        public bool IsSerial(string serialSting) => false;
        public SerialValidationResult GetLicenseFromSerial(string serial, string userData) => default;
        public bool IsFeaturePresentEx(int bitNum, bool considerHigherFeatures) => false;
        public string DeactivateLocally() => "";
        public bool DeleteDeactivationRecord() => false;
        public int GetCurrentActivationCount() => 0;
        public string PingLicenseService() => "";
        public bool EnableInLicenseService() => false;
        /// <summary>
        /// This stub reads nothing from storage and returns false, as does Save, unlike the LogicNP
        /// component, which loads and saves the licence code in the configured storage.
        /// </summary>
        public bool Load() => false;
        public bool Save() => false;
        public void CopySettingsFrom(object src) { }

        private static NotSupportedException NotHere() => new NotSupportedException("Not in the licensing stand-in.");
    }
}
