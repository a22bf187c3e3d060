/*
 * Wraps a licensing object in a Windows Forms control, so a form or the designer can hold it like
 * any other control and reach its properties, methods and events. The constructor fills the single
 * shared field ocx once, through AttachInterfaces. Every property accessor and method then checks
 * that field first: when it is null it throws InvalidActiveXStateException naming the member and
 * the kind of access, and otherwise it forwards the call and returns the result as given. Each
 * event keeps its handlers in a private delegate field that is changed with a lock-free
 * compare-and-swap loop and invoked only by the matching internal Raise method. CreateSink and
 * DetachSink hold the connection-point plumbing that pairs the multicaster and cookie fields.
 */
namespace AxLogicNPLicensing {
    using System;
    using System.ComponentModel;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Windows.Forms;

    /// <summary>
    /// The class derives from Control, not AxHost, so the class id attribute is metadata only and
    /// no ActiveX hosting happens in this class. DesignTimeVisible lets the designer show the
    /// control. DefaultEvent makes a designer double-click generate a handler for
    /// CumulativeRunTimeExceeded, so that string must keep matching the name of an event declared
    /// below.
    /// </summary>
    [DesignTimeVisible(true), DefaultEvent("CumulativeRunTimeExceeded"), AxHost.Clsid("{41530758-ccb7-41f9-9352-3402b08eb70d}")]
    public class AxCryptoLicense : Control, ISupportInitialize {
        
        /// <summary>
        /// The one object that every property and method forwards to; the wrapper itself keeps no
        /// license state. It is assigned only in AttachInterfaces. While it is null, each member
        /// throws InvalidActiveXStateException instead of forwarding, so a failed attach shows up
        /// at first use rather than at construction.
        /// </summary>
        private LogicNPLicensing._DCryptoLicense ocx;
        /// <summary>
        /// Set only by CreateSink. It is the sink object handed to the connection-point cookie, so
        /// it must be created before that cookie.
        /// </summary>
        private AxCryptoLicenseEventMulticaster eventMulticaster;
        /// <summary>
        /// Handle for the connection made in CreateSink, which DetachSink needs in order to
        /// disconnect. It stays null until CreateSink gets past building the cookie.
        /// </summary>
        private AxHost.ConnectionPointCookie cookie;
        /// <summary>
        /// Backing delegate for CumulativeRunTimeExceeded. This and the handler fields below are
        /// null until a handler is added, and return to null when the last one is removed. The add
        /// and remove accessors change them only through Interlocked.CompareExchange, and only the
        /// Raise methods invoke them.
        /// </summary>
        private EventHandler cumulativeRunTimeExceeded;
        private EventHandler runTimeExceeded;
        /// <summary>
        /// The fields from here on are typed with the generated handler delegates rather than
        /// EventHandler, so their subscribers receive the matching event-argument class.
        /// </summary>
        private _DCryptoLicenseEvents_GetLocalMachineCodeEventHandler getLocalMachineCode;
        private _DCryptoLicenseEvents_IsMachineCodeValidEventHandler isMachineCodeValid;
        private _DCryptoLicenseEvents_FloatingHeartBeatEventHandler floatingHeartBeat;
        /// <summary>
        /// Plain EventHandler like the two runtime fields above, so its subscribers receive a bare
        /// EventArgs.
        /// </summary>
        private EventHandler leaseExpired;
        private _DCryptoLicenseEvents_IsDeactivationRecordPresentEventHandler isDeactivationRecordPresent;
        private _DCryptoLicenseEvents_CreateDeactivationRecordEventHandler createDeactivationRecord;
        /// <summary>
        /// Backs the event named DeleteDeactivationRecordEvent. The shorter name is taken by the
        /// DeleteDeactivationRecord method of this class, and C# does not let an event and a method
        /// share a name.
        /// </summary>
        private _DCryptoLicenseEvents_DeleteDeactivationRecordEventHandler deleteDeactivationRecord;
        private _DCryptoLicenseEvents_SaveEvaluationInfoEventHandler saveEvaluationInfo;
        private _DCryptoLicenseEvents_LoadEvaluationInfoEventHandler loadEvaluationInfo;
        private _DCryptoLicenseEvents_SaveCustomInfoEventHandler saveCustomInfo;
        private _DCryptoLicenseEvents_LoadCustomInfoEventHandler loadCustomInfo;

        /// <summary>
        /// No ActiveX control is created here (no COM): ocx is bound at once in AttachInterfaces to
        /// the licensing stand-in of Interop.LogicNPLicensing.
        /// </summary>
        public AxCryptoLicense() {
            // AttachInterfaces is virtual, so a derived override runs here, before the derived
            // constructor body has set anything; only the Control base constructor has run by
            // then.
            this.AttachInterfaces();
        }

        /// <summary>
        /// The designer hands in the saved control state; it is kept as given.
        /// </summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public AxHost.State OcxState { get; set; }

        /// <summary>
        /// Empty, so designer code that brackets property assignments with BeginInit and EndInit
        /// gets no batching: each assignment reaches ocx the moment it is made.
        /// </summary>
        void ISupportInitialize.BeginInit() {
        }

        /// <summary>
        /// Nothing is deferred to EndInit, so there is no pending state to apply or validate, and
        /// calling it without BeginInit is harmless.
        /// </summary>
        void ISupportInitialize.EndInit() {
        }
        
        /// <summary>
        /// The DispId values on the properties run from 1 upward in declaration order, one per
        /// property, and nothing in this class dispatches by them. Hidden serialization keeps the
        /// designer from writing this or any other forwarded property into generated code, so these
        /// values must be set in code at run time.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(1)]
        public virtual string LicenseCode {
            // NoInlining keeps each accessor a separate call frame, so the JIT never merges it
            // into a caller and it shows by name in stack traces. Every member below carries the
            // same attribute.
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                // This is the guard every member repeats: with a null ocx, the exception carries
                // the member name and PropertyGet, so a caller can tell which access failed and
                // that it was a read.
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("LicenseCode", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Returns what ocx reports at the moment of the call; the wrapper caches nothing,
                // so two reads can differ if ocx changes in between.
                return this.ocx.LicenseCode;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set {
                // PropertySet in the exception marks a failed write as distinct from a failed read
                // of the same property.
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("LicenseCode", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                // Casting a string to string changes nothing; a null value goes through to ocx as
                // null, with no check at this layer.
                this.ocx.LicenseCode = ((string)(value));
            }
        }

        /// <summary>
        /// Readable and writable; both directions go straight to ocx, so the wrapper adds no
        /// validation of the key text, empty and null included.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(2)]
        public virtual string ValidationKey {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ValidationKey", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // A read after a write returns what ocx reports, not a copy kept by the wrapper.
                return this.ocx.ValidationKey;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ValidationKey", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ValidationKey = ((string)(value));
            }
        }

        /// <summary>
        /// Typed by the LicenseStorageMode enum of the licensing namespace, which is why the type
        /// is fully qualified.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(3)]
        public virtual LogicNPLicensing.LicenseStorageMode StorageMode {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("StorageMode", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.StorageMode;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("StorageMode", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                // Casting an enum value to its own type performs no range check, so an undefined
                // numeric value such as one made by a cast from int reaches ocx unchanged.
                this.ocx.StorageMode = ((LogicNPLicensing.LicenseStorageMode)(value));
            }
        }

        /// <summary>
        /// The path string is handed over as given; this wrapper does not test whether it exists,
        /// is rooted, or is empty.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(4)]
        public virtual string FileStoragePath {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FileStoragePath", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.FileStoragePath;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FileStoragePath", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                // A null or empty path passes through here without a check of any kind.
                this.ocx.FileStoragePath = ((string)(value));
            }
        }

        /// <summary>
        /// Paired in layout with FileStoragePath; the two forward to separate members of ocx and
        /// the wrapper does not keep them in step with StorageMode.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(5)]
        public virtual string RegistryStoragePath {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RegistryStoragePath", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.RegistryStoragePath;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RegistryStoragePath", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                // As with the file path, any string, null included, is passed to ocx unchanged.
                this.ocx.RegistryStoragePath = ((string)(value));
            }
        }

        /// <summary>
        /// Read-only at this layer: no setter is declared, so assigning it is a compile error for
        /// callers of the wrapper. Being short, it can hold at most 32767.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(6)]
        public virtual short MaxActivations {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MaxActivations", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // The short comes back as ocx gives it, so a negative value is not filtered here.
                return this.ocx.MaxActivations;
            }
        }

        /// <summary>
        /// Get-only short like MaxActivations; the settable counterpart CurrentUsageDays appears
        /// further down.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(7)]
        public virtual short MaxUsageDays {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MaxUsageDays", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MaxUsageDays;
            }
        }

        /// <summary>
        /// Get-only, with the writable CurrentUniqueUsageDays and the read-only
        /// RemainingUniqueUsageDays as related members further down.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(8)]
        public virtual short MaxUniqueUsageDays {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MaxUniqueUsageDays", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MaxUniqueUsageDays;
            }
        }

        /// <summary>
        /// Get-only short. Callers comparing it with CurrentExecutions work in the same short type,
        /// so no widening or truncation is involved.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(9)]
        public virtual short MaxExecutions {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MaxExecutions", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MaxExecutions;
            }
        }

        /// <summary>
        /// Typed by LicenseFeatures and read-only. IsFeaturePresent and IsFeaturePresentEx further
        /// down take plain int arguments instead of this enum.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(10)]
        public virtual LogicNPLicensing.LicenseFeatures Features {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Features", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Features;
            }
        }

        /// <summary>
        /// DateTime is a value type, so each read hands back a copy; changing that copy changes
        /// nothing in ocx.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(11)]
        public virtual System.DateTime DateGenerated {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DateGenerated", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DateGenerated;
            }
        }

        /// <summary>
        /// Read without consulting HasDateExpires; any pairing between the two is left to ocx and
        /// to the caller.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(12)]
        public virtual System.DateTime DateExpires {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DateExpires", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DateExpires;
            }
        }

        /// <summary>
        /// Read-only string. GetUserDataFieldValue further down takes a field name and a separator
        /// and forwards both to ocx; this property returns the whole value.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(13)]
        public virtual string UserData {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("UserData", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.UserData;
            }
        }

        /// <summary>
        /// Typed by LicenseStatus, the same enum that RenewLease returns and
        /// GetStatusExceptionMessage accepts, so a value read here can be passed straight to that
        /// method.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(14)]
        public virtual LogicNPLicensing.LicenseStatus Status {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Status", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Status;
            }
        }

        /// <summary>
        /// Read-only bool, forwarded with no caching, so repeated reads go to ocx each time.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(15)]
        public virtual bool ActivationsAreFloating {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ActivationsAreFloating", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ActivationsAreFloating;
            }
        }

        /// <summary>
        /// One of the few counters with a setter, so caller code can overwrite the value held by
        /// ocx.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(16)]
        public virtual short CurrentExecutions {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CurrentExecutions", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CurrentExecutions;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CurrentExecutions", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                // The short cast of a short value is a no-op: no truncation or overflow check
                // happens, and the whole range from -32768 to 32767, negatives included, reaches
                // ocx.
                this.ocx.CurrentExecutions = ((short)(value));
            }
        }

        /// <summary>
        /// Writable short like CurrentExecutions; MaxUsageDays and RemainingUsageDays are the
        /// read-only members with related names.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(17)]
        public virtual short CurrentUsageDays {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CurrentUsageDays", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CurrentUsageDays;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CurrentUsageDays", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                // Forwarded without clamping, so assigning a value above MaxUsageDays or below
                // zero is not refused here.
                this.ocx.CurrentUsageDays = ((short)(value));
            }
        }

        /// <summary>
        /// Writable short; the wrapper does not relate it to MaxUniqueUsageDays or
        /// RemainingUniqueUsageDays when either is set or read.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(18)]
        public virtual short CurrentUniqueUsageDays {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CurrentUniqueUsageDays", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CurrentUniqueUsageDays;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CurrentUniqueUsageDays", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                // Passed through as is; any limit on the value is left to ocx.
                this.ocx.CurrentUniqueUsageDays = ((short)(value));
            }
        }

        /// <summary>
        /// This is short while MaxCumulativeRuntime further down is int, so caller code comparing
        /// them widens this value to int; for example 300 as short against 100000 as int compares
        /// as 300 &lt; 100000.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(19)]
        public virtual short CurrentCumulativeRuntime {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CurrentCumulativeRuntime", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CurrentCumulativeRuntime;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CurrentCumulativeRuntime", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                // The setter accepts only the short range; a caller holding an int must cast down
                // first, and a value such as 40000 wraps to -25536 in that unchecked cast.
                this.ocx.CurrentCumulativeRuntime = ((short)(value));
            }
        }

        /// <summary>
        /// This and the Has* properties that follow are get-only bools read from ocx on every
        /// access; none of them gates the matching value property in this wrapper.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(20)]
        public virtual bool HasDateExpires {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("HasDateExpires", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HasDateExpires;
            }
        }

        /// <summary>
        /// Read-only flag, independent in this class of Features and of HasFeaturesEx, which
        /// further down is writable.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(21)]
        public virtual bool HasFeatures {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("HasFeatures", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HasFeatures;
            }
        }

        /// <summary>
        /// Read-only bool. MachineCode and LocalMachineCode, further down, are read without
        /// checking it.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(22)]
        public virtual bool HasMachineCode {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("HasMachineCode", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HasMachineCode;
            }
        }

        /// <summary>
        /// Read-only bool, returned as ocx reports it on each access.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(23)]
        public virtual bool HasMaxActivations {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("HasMaxActivations", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HasMaxActivations;
            }
        }

        /// <summary>
        /// Read-only bool; MaxCumulativeRuntime is read without consulting it.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(24)]
        public virtual bool HasMaxCumulativeRuntime {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("HasMaxCumulativeRuntime", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HasMaxCumulativeRuntime;
            }
        }

        /// <summary>
        /// Read-only bool, forwarded like the others with the null-ocx guard first.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(25)]
        public virtual bool HasMaxExecutions {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("HasMaxExecutions", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HasMaxExecutions;
            }
        }

        /// <summary>
        /// Read-only bool; MaxInstances, CurrentInstances and RemainingInstances do not depend on
        /// it at this layer.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(26)]
        public virtual bool HasMaxInstances {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("HasMaxInstances", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HasMaxInstances;
            }
        }

        /// <summary>
        /// Read-only bool; MaxRuntime is int while CurrentRuntime and RemainingRuntime are short.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(27)]
        public virtual bool HasMaxRuntime {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("HasMaxRuntime", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HasMaxRuntime;
            }
        }

        /// <summary>
        /// Read-only bool forwarded each time it is read.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(28)]
        public virtual bool HasMaxUniqueUsageDays {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("HasMaxUniqueUsageDays", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HasMaxUniqueUsageDays;
            }
        }

        /// <summary>
        /// Read-only bool forwarded each time it is read.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(29)]
        public virtual bool HasMaxUsageDays {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("HasMaxUsageDays", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HasMaxUsageDays;
            }
        }

        /// <summary>
        /// Read-only bool; NumberOfUsers is a separate get-only short.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(30)]
        public virtual bool HasNumberOfUsers {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("HasNumberOfUsers", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HasNumberOfUsers;
            }
        }

        /// <summary>
        /// Read-only bool; UserData is fetched independently.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(31)]
        public virtual bool HasUserData {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("HasUserData", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HasUserData;
            }
        }

        /// <summary>
        /// Read and write both forward; the URL string is not parsed or checked in this class.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(32)]
        public virtual string LicenseServiceURL {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("LicenseServiceURL", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.LicenseServiceURL;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("LicenseServiceURL", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                // Any string, including an empty one or null, is handed to ocx as given.
                this.ocx.LicenseServiceURL = ((string)(value));
            }
        }

        /// <summary>
        /// Get-only int, wider than the short CurrentCumulativeRuntime and
        /// RemainingCumulativeRuntime, so it can exceed 32767 while those cannot.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(33)]
        public virtual int MaxCumulativeRuntime {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MaxCumulativeRuntime", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MaxCumulativeRuntime;
            }
        }

        /// <summary>
        /// Get-only short, read from ocx on each access.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(34)]
        public virtual short MaxInstances {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MaxInstances", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MaxInstances;
            }
        }

        /// <summary>
        /// Get-only int, while the related CurrentRuntime and RemainingRuntime are writable shorts.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(35)]
        public virtual int MaxRuntime {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MaxRuntime", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MaxRuntime;
            }
        }

        /// <summary>
        /// Get-only short, returned as reported by ocx.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(36)]
        public virtual short NumberOfUsers {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("NumberOfUsers", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.NumberOfUsers;
            }
        }

        /// <summary>
        /// Get-only bool; there is no setter at this layer.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(37)]
        public virtual bool NotifyServiceOnValidation {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("NotifyServiceOnValidation", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.NotifyServiceOnValidation;
            }
        }

        /// <summary>
        /// The string form sits next to the object-typed MachineCode; this wrapper does no
        /// conversion between the two, and both come from ocx.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(38)]
        public virtual string MachineCodeAsString {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MachineCodeAsString", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MachineCodeAsString;
            }
        }

        /// <summary>
        /// String form of LocalMachineCode, fetched separately from ocx rather than derived here.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(39)]
        public virtual string LocalMachineCodeAsString {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("LocalMachineCodeAsString", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.LocalMachineCodeAsString;
            }
        }

        /// <summary>
        /// Typed object, so whatever ocx returns comes back without conversion; callers cast to the
        /// type they expect, and a wrong cast fails in caller code, not here.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(40)]
        public virtual object LocalMachineCode {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("LocalMachineCode", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.LocalMachineCode;
            }
        }

        /// <summary>
        /// Object-typed like LocalMachineCode; the wrapper neither inspects nor converts the value.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(41)]
        public virtual object MachineCode {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MachineCode", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MachineCode;
            }
        }

        /// <summary>
        /// A DateTime copy of ocx's value, read-only at this layer.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(42)]
        public virtual System.DateTime DateLastUsed {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DateLastUsed", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DateLastUsed;
            }
        }

        /// <summary>
        /// Get-only short, while MaxCumulativeRuntime is int; the wrapper does not compute it from
        /// other members, it only reads it.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(43)]
        public virtual short RemainingCumulativeRuntime {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RemainingCumulativeRuntime", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.RemainingCumulativeRuntime;
            }
        }

        /// <summary>
        /// Get-only short taken from ocx, not derived here from MaxExecutions and
        /// CurrentExecutions.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(44)]
        public virtual short RemainingExecutions {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RemainingExecutions", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.RemainingExecutions;
            }
        }

        /// <summary>
        /// Get-only short, read directly from ocx.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(45)]
        public virtual short RemainingUniqueUsageDays {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RemainingUniqueUsageDays", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.RemainingUniqueUsageDays;
            }
        }

        /// <summary>
        /// Get-only short, read directly from ocx.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(46)]
        public virtual short RemainingUsageDays {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RemainingUsageDays", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.RemainingUsageDays;
            }
        }

        /// <summary>
        /// Read-only string, forwarded unchanged on each access.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(47)]
        public virtual string ID {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ID", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ID;
            }
        }

        /// <summary>
        /// Writable bool; since the wrapper keeps no state, reads of the machine-code properties
        /// reflect whatever ocx does with it.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(48)]
        public virtual bool UseHashedMachineCode {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("UseHashedMachineCode", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.UseHashedMachineCode;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("UseHashedMachineCode", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                // The bool cast is a no-op; the value reaches ocx as given.
                this.ocx.UseHashedMachineCode = ((bool)(value));
            }
        }

        /// <summary>
        /// Get-only at this layer, so it cannot be switched through the wrapper.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(49)]
        public virtual bool EnableTamperChecking {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EnableTamperChecking", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.EnableTamperChecking;
            }
        }

        /// <summary>
        /// Read and write forward the path as a plain string, unchecked here.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(50)]
        public virtual string LicenseServiceSettingsFilePath {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("LicenseServiceSettingsFilePath", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.LicenseServiceSettingsFilePath;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("LicenseServiceSettingsFilePath", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                // Null and empty strings pass through unchanged.
                this.ocx.LicenseServiceSettingsFilePath = ((string)(value));
            }
        }

        /// <summary>
        /// Get-only bool at this layer.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(51)]
        public virtual bool EnableAntiDebuggerProtection {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EnableAntiDebuggerProtection", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.EnableAntiDebuggerProtection;
            }
        }

        /// <summary>
        /// Writable bool, forwarded both ways with the null-ocx guard first.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(52)]
        public virtual bool DetectDateRollback {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DetectDateRollback", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DetectDateRollback;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DetectDateRollback", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                // Forwarded at once; with BeginInit and EndInit empty, even designer-time
                // assignment order reaches ocx as written.
                this.ocx.DetectDateRollback = ((bool)(value));
            }
        }

        /// <summary>
        /// Writable bool, forwarded both ways.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(53)]
        public virtual bool VerifyLocalTimeInService {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("VerifyLocalTimeInService", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.VerifyLocalTimeInService;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("VerifyLocalTimeInService", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.VerifyLocalTimeInService = ((bool)(value));
            }
        }

        /// <summary>
        /// The int period and the HasFloatingLeasePeriod flag are separate members, each with its
        /// own setter; setting one here does not set the other.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(54)]
        public virtual int FloatingLeasePeriod {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FloatingLeasePeriod", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.FloatingLeasePeriod;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FloatingLeasePeriod", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                // Any int, zero and negatives included, is passed on unchanged.
                this.ocx.FloatingLeasePeriod = ((int)(value));
            }
        }

        /// <summary>
        /// Writable companion flag; it is forwarded independently of FloatingLeasePeriod.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(55)]
        public virtual bool HasFloatingLeasePeriod {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("HasFloatingLeasePeriod", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HasFloatingLeasePeriod;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("HasFloatingLeasePeriod", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.HasFloatingLeasePeriod = ((bool)(value));
            }
        }

        /// <summary>
        /// Int interval with its own writable flag below; the two setters are independent at this
        /// layer.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(56)]
        public virtual int FloatingHeartBeatInterval {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FloatingHeartBeatInterval", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.FloatingHeartBeatInterval;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FloatingHeartBeatInterval", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                // Passed through without range checks of any kind.
                this.ocx.FloatingHeartBeatInterval = ((int)(value));
            }
        }

        /// <summary>
        /// Writable flag forwarded on its own, not tied to the interval by this wrapper.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(57)]
        public virtual bool HasFloatingHeartBeatInterval {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("HasFloatingHeartBeatInterval", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HasFloatingHeartBeatInterval;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("HasFloatingHeartBeatInterval", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.HasFloatingHeartBeatInterval = ((bool)(value));
            }
        }

        /// <summary>
        /// Writable bool, forwarded both ways.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(58)]
        public virtual bool DisallowInRemoteSession {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DisallowInRemoteSession", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DisallowInRemoteSession;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DisallowInRemoteSession", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DisallowInRemoteSession = ((bool)(value));
            }
        }

        /// <summary>
        /// Writable DateTime; the struct is passed by value to ocx, so later changes to the
        /// caller's variable do not affect what was set.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(59)]
        public virtual System.DateTime LeaseExpires {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("LeaseExpires", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.LeaseExpires;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("LeaseExpires", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                // The cast from DateTime to DateTime is a no-op; Kind and ticks reach ocx as
                // given.
                this.ocx.LeaseExpires = ((System.DateTime)(value));
            }
        }

        /// <summary>
        /// Writable flag, independent at this layer of LeaseExpires.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(60)]
        public virtual bool HasLeaseExpires {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("HasLeaseExpires", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HasLeaseExpires;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("HasLeaseExpires", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.HasLeaseExpires = ((bool)(value));
            }
        }

        /// <summary>
        /// Writable flag, independent at this layer of the two machine-code members that follow.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(61)]
        public virtual bool HasLicenseServerMachineCode {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("HasLicenseServerMachineCode", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HasLicenseServerMachineCode;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("HasLicenseServerMachineCode", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.HasLicenseServerMachineCode = ((bool)(value));
            }
        }

        /// <summary>
        /// Object-typed and writable: the getter returns ocx's value as is, and the setter passes
        /// the caller's object as is.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(62)]
        public virtual object LicenseServerMachineCode {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("LicenseServerMachineCode", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.LicenseServerMachineCode;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("LicenseServerMachineCode", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                // No cast is applied here, unlike the other setters, because the property and the
                // ocx member are both typed object.
                this.ocx.LicenseServerMachineCode = value;
            }
        }

        /// <summary>
        /// A string-typed member next to the object-typed LicenseServerMachineCode; the wrapper
        /// does no conversion between them.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(63)]
        public virtual string LicServerMachineCodeAsString {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("LicServerMachineCodeAsString", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.LicServerMachineCodeAsString;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("LicServerMachineCodeAsString", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                // The string goes to ocx unchanged, null included.
                this.ocx.LicServerMachineCodeAsString = ((string)(value));
            }
        }

        /// <summary>
        /// Writable string forwarded both ways without checks.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(64)]
        public virtual string ActivationContext {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ActivationContext", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ActivationContext;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ActivationContext", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ActivationContext = ((string)(value));
            }
        }

        /// <summary>
        /// Unlike the other Remaining* properties, this one has a setter, so caller code can
        /// overwrite the value held by ocx.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(65)]
        public virtual short RemainingRuntime {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RemainingRuntime", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.RemainingRuntime;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RemainingRuntime", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                // The short cast is a no-op; any short, negatives included, is passed on.
                this.ocx.RemainingRuntime = ((short)(value));
            }
        }

        /// <summary>
        /// Writable short; MaxRuntime, the related limit, is int and get-only.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(66)]
        public virtual short CurrentRuntime {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CurrentRuntime", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CurrentRuntime;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CurrentRuntime", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                // Passed through without comparison with MaxRuntime or RemainingRuntime.
                this.ocx.CurrentRuntime = ((short)(value));
            }
        }

        /// <summary>
        /// Writable short; MaxInstances is the get-only counterpart.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(67)]
        public virtual short CurrentInstances {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CurrentInstances", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CurrentInstances;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CurrentInstances", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                // Forwarded without clamping to MaxInstances.
                this.ocx.CurrentInstances = ((short)(value));
            }
        }

        /// <summary>
        /// Writable short; the wrapper does not recompute it when CurrentInstances is set.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(68)]
        public virtual short RemainingInstances {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RemainingInstances", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.RemainingInstances;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RemainingInstances", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                // Passed through as given.
                this.ocx.RemainingInstances = ((short)(value));
            }
        }

        /// <summary>
        /// Writable bool; it is read back from ocx, not from a wrapper copy.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(69)]
        public virtual bool IncludeProcessIDInMachineCode {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("IncludeProcessIDInMachineCode", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.IncludeProcessIDInMachineCode;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("IncludeProcessIDInMachineCode", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.IncludeProcessIDInMachineCode = ((bool)(value));
            }
        }

        /// <summary>
        /// Writable string with a separate writable HasProfileName flag; setting the name does not
        /// set the flag at this layer.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(70)]
        public virtual string ProfileName {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ProfileName", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ProfileName;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ProfileName", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                // The name is passed on unchanged, empty or null included.
                this.ocx.ProfileName = ((string)(value));
            }
        }

        /// <summary>
        /// Writable flag, forwarded independently of ProfileName.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(71)]
        public virtual bool HasProfileName {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("HasProfileName", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HasProfileName;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("HasProfileName", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.HasProfileName = ((bool)(value));
            }
        }

        /// <summary>
        /// The property shares its name with its enum type, which is why that type is written fully
        /// qualified here and in the setter.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(72)]
        public virtual LogicNPLicensing.ServiceParamEncryptionMode ServiceParamEncryptionMode {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ServiceParamEncryptionMode", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ServiceParamEncryptionMode;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ServiceParamEncryptionMode", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                // The fully qualified name makes the cast refer to the enum type rather than to
                // this property. As with StorageMode, casting to the same enum type does not check
                // that the value is defined.
                this.ocx.ServiceParamEncryptionMode = ((LogicNPLicensing.ServiceParamEncryptionMode)(value));
            }
        }

        /// <summary>
        /// Writable flag, unlike the get-only HasFeatures above; both are forwarded separately.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(73)]
        public virtual bool HasFeaturesEx {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("HasFeaturesEx", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HasFeaturesEx;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("HasFeaturesEx", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.HasFeaturesEx = ((bool)(value));
            }
        }

        /// <summary>
        /// Writable bool forwarded both ways; nothing else in this class reads it.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(74)]
        public virtual bool ReleaseHeartbeatSlotOnDispose {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ReleaseHeartbeatSlotOnDispose", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ReleaseHeartbeatSlotOnDispose;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ReleaseHeartbeatSlotOnDispose", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                // The bool is passed on as given.
                this.ocx.ReleaseHeartbeatSlotOnDispose = ((bool)(value));
            }
        }

        /// <summary>
        /// Add and remove use a lock-free retry loop instead of the compiler's default accessors.
        /// Every event below repeats the same pattern over its own field.
        /// </summary>
        public event EventHandler CumulativeRunTimeExceeded {
            [MethodImpl(MethodImplOptions.NoInlining)]
            add {
                // Snapshot of the current list, which seeds the first attempt.
                EventHandler e = this.cumulativeRunTimeExceeded;
                EventHandler h;
                do {
                    h = e;
                    // Combine builds a new delegate and leaves h untouched. With h null it yields
                    // value itself, and adding the same handler twice lists it twice, so it will
                    // then be called twice.
                    EventHandler w = ((EventHandler)(Delegate.Combine(h, value)));
                    // CompareExchange writes w only if the field still holds h, and returns what
                    // it found. Example: threads A and B both read null; A installs first, so B
                    // gets back A's delegate, which is not h, and retries by combining onto it, so
                    // neither subscription is lost.
                    e = System.Threading.Interlocked.CompareExchange(ref this.cumulativeRunTimeExceeded, w, h);
                }
                while (((object)e != (object)h));
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            remove {
                // Removal starts from a fresh snapshot, just as add does.
                EventHandler e = this.cumulativeRunTimeExceeded;
                EventHandler h;
                do {
                    h = e;
                    // Remove drops the last occurrence of value. If value is absent it returns h
                    // itself, the exchange succeeds with that same reference and the loop ends
                    // with nothing changed. Removing the only handler yields null.
                    EventHandler w = ((EventHandler)(Delegate.Remove(h, value)));
                    // The loop condition compares references as object, so a concurrent change by
                    // another thread forces a retry against the newer list.
                    e = System.Threading.Interlocked.CompareExchange(ref this.cumulativeRunTimeExceeded, w, h);
                }
                while (((object)e != (object)h));
            }
        }

        /// <summary>
        /// Same retry loop over runTimeExceeded; a handler added here is not called for
        /// CumulativeRunTimeExceeded, since each event has its own field.
        /// </summary>
        public event EventHandler RunTimeExceeded {
            [MethodImpl(MethodImplOptions.NoInlining)]
            add {
                EventHandler e = this.runTimeExceeded;
                EventHandler h;
                do {
                    h = e;
                    EventHandler w = ((EventHandler)(Delegate.Combine(h, value)));
                    // The exchange succeeds only if no other add or remove changed the field since
                    // it was read; otherwise the loop combines again.
                    e = System.Threading.Interlocked.CompareExchange(ref this.runTimeExceeded, w, h);
                }
                while (((object)e != (object)h));
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            remove {
                EventHandler e = this.runTimeExceeded;
                EventHandler h;
                do {
                    h = e;
                    // Removing a handler that was never added leaves the field unchanged and ends
                    // the loop after one pass.
                    EventHandler w = ((EventHandler)(Delegate.Remove(h, value)));
                    e = System.Threading.Interlocked.CompareExchange(ref this.runTimeExceeded, w, h);
                }
                while (((object)e != (object)h));
            }
        }

        /// <summary>
        /// Same pattern with a generated typed delegate. Combine and Remove return Delegate, hence
        /// the casts back to the field's type; these cannot fail, since both operands are either
        /// null or of that type.
        /// </summary>
        public event _DCryptoLicenseEvents_GetLocalMachineCodeEventHandler GetLocalMachineCode {
            [MethodImpl(MethodImplOptions.NoInlining)]
            add {
                _DCryptoLicenseEvents_GetLocalMachineCodeEventHandler e = this.getLocalMachineCode;
                _DCryptoLicenseEvents_GetLocalMachineCodeEventHandler h;
                do {
                    h = e;
                    _DCryptoLicenseEvents_GetLocalMachineCodeEventHandler w = ((_DCryptoLicenseEvents_GetLocalMachineCodeEventHandler)(System.Delegate.Combine(h, value)));
                    // On a lost race the loop rebuilds from the value CompareExchange returned,
                    // not from a new read of the field.
                    e = System.Threading.Interlocked.CompareExchange(ref this.getLocalMachineCode, w, h);
                }
                while (((object)e != (object)h));
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            remove {
                _DCryptoLicenseEvents_GetLocalMachineCodeEventHandler e = this.getLocalMachineCode;
                _DCryptoLicenseEvents_GetLocalMachineCodeEventHandler h;
                do {
                    h = e;
                    _DCryptoLicenseEvents_GetLocalMachineCodeEventHandler w = ((_DCryptoLicenseEvents_GetLocalMachineCodeEventHandler)(System.Delegate.Remove(h, value)));
                    e = System.Threading.Interlocked.CompareExchange(ref this.getLocalMachineCode, w, h);
                }
                while (((object)e != (object)h));
            }
        }

        /// <summary>
        /// Typed delegate and retry loop as above, over isMachineCodeValid.
        /// </summary>
        public event _DCryptoLicenseEvents_IsMachineCodeValidEventHandler IsMachineCodeValid {
            [MethodImpl(MethodImplOptions.NoInlining)]
            add {
                _DCryptoLicenseEvents_IsMachineCodeValidEventHandler e = this.isMachineCodeValid;
                _DCryptoLicenseEvents_IsMachineCodeValidEventHandler h;
                do {
                    h = e;
                    _DCryptoLicenseEvents_IsMachineCodeValidEventHandler w = ((_DCryptoLicenseEvents_IsMachineCodeValidEventHandler)(System.Delegate.Combine(h, value)));
                    // Succeeds only when the field still holds h; otherwise the loop retries with
                    // the newer list.
                    e = System.Threading.Interlocked.CompareExchange(ref this.isMachineCodeValid, w, h);
                }
                while (((object)e != (object)h));
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            remove {
                _DCryptoLicenseEvents_IsMachineCodeValidEventHandler e = this.isMachineCodeValid;
                _DCryptoLicenseEvents_IsMachineCodeValidEventHandler h;
                do {
                    h = e;
                    _DCryptoLicenseEvents_IsMachineCodeValidEventHandler w = ((_DCryptoLicenseEvents_IsMachineCodeValidEventHandler)(System.Delegate.Remove(h, value)));
                    e = System.Threading.Interlocked.CompareExchange(ref this.isMachineCodeValid, w, h);
                }
                while (((object)e != (object)h));
            }
        }

        /// <summary>
        /// Retry loop over floatingHeartBeat, following the same rules as the events above.
        /// </summary>
        public event _DCryptoLicenseEvents_FloatingHeartBeatEventHandler FloatingHeartBeat {
            [MethodImpl(MethodImplOptions.NoInlining)]
            add {
                _DCryptoLicenseEvents_FloatingHeartBeatEventHandler e = this.floatingHeartBeat;
                _DCryptoLicenseEvents_FloatingHeartBeatEventHandler h;
                do {
                    h = e;
                    _DCryptoLicenseEvents_FloatingHeartBeatEventHandler w = ((_DCryptoLicenseEvents_FloatingHeartBeatEventHandler)(System.Delegate.Combine(h, value)));
                    e = System.Threading.Interlocked.CompareExchange(ref this.floatingHeartBeat, w, h);
                }
                while (((object)e != (object)h));
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            remove {
                _DCryptoLicenseEvents_FloatingHeartBeatEventHandler e = this.floatingHeartBeat;
                _DCryptoLicenseEvents_FloatingHeartBeatEventHandler h;
                do {
                    h = e;
                    _DCryptoLicenseEvents_FloatingHeartBeatEventHandler w = ((_DCryptoLicenseEvents_FloatingHeartBeatEventHandler)(System.Delegate.Remove(h, value)));
                    e = System.Threading.Interlocked.CompareExchange(ref this.floatingHeartBeat, w, h);
                }
                while (((object)e != (object)h));
            }
        }

        /// <summary>
        /// Plain EventHandler event with the same lock-free accessors over leaseExpired.
        /// </summary>
        public event EventHandler LeaseExpired {
            [MethodImpl(MethodImplOptions.NoInlining)]
            add {
                EventHandler e = this.leaseExpired;
                EventHandler h;
                do {
                    h = e;
                    EventHandler w = ((EventHandler)(Delegate.Combine(h, value)));
                    e = System.Threading.Interlocked.CompareExchange(ref this.leaseExpired, w, h);
                }
                while (((object)e != (object)h));
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            remove {
                EventHandler e = this.leaseExpired;
                EventHandler h;
                do {
                    h = e;
                    EventHandler w = ((EventHandler)(Delegate.Remove(h, value)));
                    e = System.Threading.Interlocked.CompareExchange(ref this.leaseExpired, w, h);
                }
                while (((object)e != (object)h));
            }
        }

        /// <summary>
        /// Typed event over isDeactivationRecordPresent; adding the same handler twice means two
        /// calls per raise.
        /// </summary>
        public event _DCryptoLicenseEvents_IsDeactivationRecordPresentEventHandler IsDeactivationRecordPresent {
            [MethodImpl(MethodImplOptions.NoInlining)]
            add {
                _DCryptoLicenseEvents_IsDeactivationRecordPresentEventHandler e = this.isDeactivationRecordPresent;
                _DCryptoLicenseEvents_IsDeactivationRecordPresentEventHandler h;
                do {
                    h = e;
                    _DCryptoLicenseEvents_IsDeactivationRecordPresentEventHandler w = ((_DCryptoLicenseEvents_IsDeactivationRecordPresentEventHandler)(System.Delegate.Combine(h, value)));
                    e = System.Threading.Interlocked.CompareExchange(ref this.isDeactivationRecordPresent, w, h);
                }
                while (((object)e != (object)h));
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            remove {
                _DCryptoLicenseEvents_IsDeactivationRecordPresentEventHandler e = this.isDeactivationRecordPresent;
                _DCryptoLicenseEvents_IsDeactivationRecordPresentEventHandler h;
                do {
                    h = e;
                    _DCryptoLicenseEvents_IsDeactivationRecordPresentEventHandler w = ((_DCryptoLicenseEvents_IsDeactivationRecordPresentEventHandler)(System.Delegate.Remove(h, value)));
                    e = System.Threading.Interlocked.CompareExchange(ref this.isDeactivationRecordPresent, w, h);
                }
                while (((object)e != (object)h));
            }
        }

        /// <summary>
        /// Typed event over createDeactivationRecord with the same compare-and-swap accessors.
        /// </summary>
        public event _DCryptoLicenseEvents_CreateDeactivationRecordEventHandler CreateDeactivationRecord {
            [MethodImpl(MethodImplOptions.NoInlining)]
            add {
                _DCryptoLicenseEvents_CreateDeactivationRecordEventHandler e = this.createDeactivationRecord;
                _DCryptoLicenseEvents_CreateDeactivationRecordEventHandler h;
                do {
                    h = e;
                    _DCryptoLicenseEvents_CreateDeactivationRecordEventHandler w = ((_DCryptoLicenseEvents_CreateDeactivationRecordEventHandler)(System.Delegate.Combine(h, value)));
                    e = System.Threading.Interlocked.CompareExchange(ref this.createDeactivationRecord, w, h);
                }
                while (((object)e != (object)h));
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            remove {
                _DCryptoLicenseEvents_CreateDeactivationRecordEventHandler e = this.createDeactivationRecord;
                _DCryptoLicenseEvents_CreateDeactivationRecordEventHandler h;
                do {
                    h = e;
                    _DCryptoLicenseEvents_CreateDeactivationRecordEventHandler w = ((_DCryptoLicenseEvents_CreateDeactivationRecordEventHandler)(System.Delegate.Remove(h, value)));
                    e = System.Threading.Interlocked.CompareExchange(ref this.createDeactivationRecord, w, h);
                }
                while (((object)e != (object)h));
            }
        }

        /// <summary>
        /// Named with an Event suffix because the name DeleteDeactivationRecord belongs to a method
        /// below. Code that subscribes must use this longer name.
        /// </summary>
        public event _DCryptoLicenseEvents_DeleteDeactivationRecordEventHandler DeleteDeactivationRecordEvent {
            [MethodImpl(MethodImplOptions.NoInlining)]
            add {
                _DCryptoLicenseEvents_DeleteDeactivationRecordEventHandler e = this.deleteDeactivationRecord;
                _DCryptoLicenseEvents_DeleteDeactivationRecordEventHandler h;
                do {
                    h = e;
                    _DCryptoLicenseEvents_DeleteDeactivationRecordEventHandler w = ((_DCryptoLicenseEvents_DeleteDeactivationRecordEventHandler)(System.Delegate.Combine(h, value)));
                    e = System.Threading.Interlocked.CompareExchange(ref this.deleteDeactivationRecord, w, h);
                }
                while (((object)e != (object)h));
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            remove {
                _DCryptoLicenseEvents_DeleteDeactivationRecordEventHandler e = this.deleteDeactivationRecord;
                _DCryptoLicenseEvents_DeleteDeactivationRecordEventHandler h;
                do {
                    h = e;
                    _DCryptoLicenseEvents_DeleteDeactivationRecordEventHandler w = ((_DCryptoLicenseEvents_DeleteDeactivationRecordEventHandler)(System.Delegate.Remove(h, value)));
                    e = System.Threading.Interlocked.CompareExchange(ref this.deleteDeactivationRecord, w, h);
                }
                while (((object)e != (object)h));
            }
        }

        /// <summary>
        /// Typed event over saveEvaluationInfo, with the same add and remove rules.
        /// </summary>
        public event _DCryptoLicenseEvents_SaveEvaluationInfoEventHandler SaveEvaluationInfo {
            [MethodImpl(MethodImplOptions.NoInlining)]
            add {
                _DCryptoLicenseEvents_SaveEvaluationInfoEventHandler e = this.saveEvaluationInfo;
                _DCryptoLicenseEvents_SaveEvaluationInfoEventHandler h;
                do {
                    h = e;
                    _DCryptoLicenseEvents_SaveEvaluationInfoEventHandler w = ((_DCryptoLicenseEvents_SaveEvaluationInfoEventHandler)(System.Delegate.Combine(h, value)));
                    e = System.Threading.Interlocked.CompareExchange(ref this.saveEvaluationInfo, w, h);
                }
                while (((object)e != (object)h));
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            remove {
                _DCryptoLicenseEvents_SaveEvaluationInfoEventHandler e = this.saveEvaluationInfo;
                _DCryptoLicenseEvents_SaveEvaluationInfoEventHandler h;
                do {
                    h = e;
                    _DCryptoLicenseEvents_SaveEvaluationInfoEventHandler w = ((_DCryptoLicenseEvents_SaveEvaluationInfoEventHandler)(System.Delegate.Remove(h, value)));
                    e = System.Threading.Interlocked.CompareExchange(ref this.saveEvaluationInfo, w, h);
                }
                while (((object)e != (object)h));
            }
        }

        /// <summary>
        /// Typed event over loadEvaluationInfo, with the same add and remove rules.
        /// </summary>
        public event _DCryptoLicenseEvents_LoadEvaluationInfoEventHandler LoadEvaluationInfo {
            [MethodImpl(MethodImplOptions.NoInlining)]
            add {
                _DCryptoLicenseEvents_LoadEvaluationInfoEventHandler e = this.loadEvaluationInfo;
                _DCryptoLicenseEvents_LoadEvaluationInfoEventHandler h;
                do {
                    h = e;
                    _DCryptoLicenseEvents_LoadEvaluationInfoEventHandler w = ((_DCryptoLicenseEvents_LoadEvaluationInfoEventHandler)(System.Delegate.Combine(h, value)));
                    e = System.Threading.Interlocked.CompareExchange(ref this.loadEvaluationInfo, w, h);
                }
                while (((object)e != (object)h));
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            remove {
                _DCryptoLicenseEvents_LoadEvaluationInfoEventHandler e = this.loadEvaluationInfo;
                _DCryptoLicenseEvents_LoadEvaluationInfoEventHandler h;
                do {
                    h = e;
                    _DCryptoLicenseEvents_LoadEvaluationInfoEventHandler w = ((_DCryptoLicenseEvents_LoadEvaluationInfoEventHandler)(System.Delegate.Remove(h, value)));
                    e = System.Threading.Interlocked.CompareExchange(ref this.loadEvaluationInfo, w, h);
                }
                while (((object)e != (object)h));
            }
        }

        /// <summary>
        /// Typed event over saveCustomInfo. Its name is separate from the SetCustomInfo method; the
        /// wrapper does not raise it when that method is called.
        /// </summary>
        public event _DCryptoLicenseEvents_SaveCustomInfoEventHandler SaveCustomInfo {
            [MethodImpl(MethodImplOptions.NoInlining)]
            add {
                _DCryptoLicenseEvents_SaveCustomInfoEventHandler e = this.saveCustomInfo;
                _DCryptoLicenseEvents_SaveCustomInfoEventHandler h;
                do {
                    h = e;
                    _DCryptoLicenseEvents_SaveCustomInfoEventHandler w = ((_DCryptoLicenseEvents_SaveCustomInfoEventHandler)(System.Delegate.Combine(h, value)));
                    e = System.Threading.Interlocked.CompareExchange(ref this.saveCustomInfo, w, h);
                }
                while (((object)e != (object)h));
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            remove {
                _DCryptoLicenseEvents_SaveCustomInfoEventHandler e = this.saveCustomInfo;
                _DCryptoLicenseEvents_SaveCustomInfoEventHandler h;
                do {
                    h = e;
                    _DCryptoLicenseEvents_SaveCustomInfoEventHandler w = ((_DCryptoLicenseEvents_SaveCustomInfoEventHandler)(System.Delegate.Remove(h, value)));
                    e = System.Threading.Interlocked.CompareExchange(ref this.saveCustomInfo, w, h);
                }
                while (((object)e != (object)h));
            }
        }

        /// <summary>
        /// Typed event over loadCustomInfo. TryGetCustomInfo does not raise it in this class.
        /// </summary>
        public event _DCryptoLicenseEvents_LoadCustomInfoEventHandler LoadCustomInfo {
            [MethodImpl(MethodImplOptions.NoInlining)]
            add {
                _DCryptoLicenseEvents_LoadCustomInfoEventHandler e = this.loadCustomInfo;
                _DCryptoLicenseEvents_LoadCustomInfoEventHandler h;
                do {
                    h = e;
                    _DCryptoLicenseEvents_LoadCustomInfoEventHandler w = ((_DCryptoLicenseEvents_LoadCustomInfoEventHandler)(System.Delegate.Combine(h, value)));
                    e = System.Threading.Interlocked.CompareExchange(ref this.loadCustomInfo, w, h);
                }
                while (((object)e != (object)h));
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            remove {
                _DCryptoLicenseEvents_LoadCustomInfoEventHandler e = this.loadCustomInfo;
                _DCryptoLicenseEvents_LoadCustomInfoEventHandler h;
                do {
                    h = e;
                    _DCryptoLicenseEvents_LoadCustomInfoEventHandler w = ((_DCryptoLicenseEvents_LoadCustomInfoEventHandler)(System.Delegate.Remove(h, value)));
                    e = System.Threading.Interlocked.CompareExchange(ref this.loadCustomInfo, w, h);
                }
                while (((object)e != (object)h));
            }
        }
        
        /// <summary>
        /// MethodInvoke in the exception marks a failed method call, as distinct from a property
        /// access. The bool from ocx is returned as is, and the wrapper attaches no meaning to
        /// false and raises nothing.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual bool DisableInLicenseService() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DisableInLicenseService", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool pvarfOk = this.ocx.DisableInLicenseService();
            return pvarfOk;
        }
        
        /// <summary>
        /// Void call passed straight to ocx; nothing in the wrapper changes, since it caches no
        /// status.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual void ResetStatus() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ResetStatus", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ResetStatus();
        }
        
        /// <summary>
        /// The key goes to ocx as given, null or empty included; no lookup happens at this layer.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual void RemoveCustomInfo(string key) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RemoveCustomInfo", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.RemoveCustomInfo(key);
        }
        
        /// <summary>
        /// value is passed by reference straight through to ocx, so whatever ocx writes lands in
        /// the caller's variable. C# requires that variable to be assigned before the call, and the
        /// bool comes back separately.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual bool TryGetCustomInfo(string key, ref string value) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("TryGetCustomInfo", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool TryGetCustomInfo_val = this.ocx.TryGetCustomInfo(key, ref value);
            return TryGetCustomInfo_val;
        }
        
        /// <summary>
        /// Key and value go to ocx unchanged. The SaveCustomInfo event is not raised by this
        /// wrapper when this runs.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual void SetCustomInfo(string key, string value) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetCustomInfo", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetCustomInfo(key, value);
        }
        
        /// <summary>
        /// Void call forwarded to ocx; the wrapper holds no custom entries of its own to clear.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual void ResetCustomInfo() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ResetCustomInfo", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ResetCustomInfo();
        }
        
        /// <summary>
        /// Returns ocx's bool unchanged; nothing is cached, so each call asks ocx again.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual bool IsCurrentMachineActivated() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("IsCurrentMachineActivated", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool pvarfResult = this.ocx.IsCurrentMachineActivated();
            return pvarfResult;
        }
        
        /// <summary>
        /// Returns the UsageReport that ocx creates; the wrapper neither keeps a reference nor
        /// disposes it, so its lifetime belongs to the caller.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual LogicNPLicensing.UsageReport CreateUsageReport() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CreateUsageReport", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            LogicNPLicensing.UsageReport CreateUsageReport_val = this.ocx.CreateUsageReport();
            return CreateUsageReport_val;
        }
        
        /// <summary>
        /// The string comes back unchanged from ocx.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual string GetLicenseStatusAsString() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetLicenseStatusAsString", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string GetLicenseStatusAsString_val = this.ocx.GetLicenseStatusAsString();
            return GetLicenseStatusAsString_val;
        }
        
        /// <summary>
        /// Any LicenseStatus value can be passed, such as the current value of Status; undefined
        /// enum values are not filtered here.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual string GetStatusExceptionMessage(LogicNPLicensing.LicenseStatus statusCode) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetStatusExceptionMessage", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string GetStatusExceptionMessage_val = this.ocx.GetStatusExceptionMessage(statusCode);
            return GetStatusExceptionMessage_val;
        }
        
        /// <summary>
        /// userData is forwarded as given and the success flag returned unchanged.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual bool RenewLicense(string userData) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RenewLicense", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool pvarfSuccess = this.ocx.RenewLicense(userData);
            return pvarfSuccess;
        }
        
        /// <summary>
        /// Same shape as RenewLicense: one string in, ocx's bool out.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual bool UpdateLicense(string userData) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("UpdateLicense", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool UpdateLicense_val = this.ocx.UpdateLicense(userData);
            return UpdateLicense_val;
        }
        
        /// <summary>
        /// recordKey goes to ocx as given; the returned string is not parsed here.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual string GetRecordGUID(string recordKey) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetRecordGUID", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string GetRecordGUID_val = this.ocx.GetRecordGUID(recordKey);
            return GetRecordGUID_val;
        }
        
        /// <summary>
        /// The profile name is forwarded unchanged and ocx's string returned as is.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual string GetSerialFromProfile(string profileName) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetSerialFromProfile", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string GetSerialFromProfile_val = this.ocx.GetSerialFromProfile(profileName);
            return GetSerialFromProfile_val;
        }
        
        /// <summary>
        /// Returns int, while the related MaxActivations property is short, so the result can
        /// exceed 32767 where that property cannot.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual int GetRemainingActivationCount() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetRemainingActivationCount", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int GetRemainingActivationCount_val = this.ocx.GetRemainingActivationCount();
            return GetRemainingActivationCount_val;
        }
        
        /// <summary>
        /// Both arguments go to ocx as given; the wrapper does no splitting of UserData itself.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual string GetUserDataFieldValue(string fieldName, string separator) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetUserDataFieldValue", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string GetUserDataFieldValue_val = this.ocx.GetUserDataFieldValue(fieldName, separator);
            return GetUserDataFieldValue_val;
        }
        
        /// <summary>
        /// Returns ocx's string unchanged.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual string GetAllStatusExceptionsAsString() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetAllStatusExceptionsAsString", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string GetAllStatusExceptionsAsString_val = this.ocx.GetAllStatusExceptionsAsString();
            return GetAllStatusExceptionsAsString_val;
        }
        
        /// <summary>
        /// The method name is spelled as declared, and callers must use that spelling. The filename
        /// is passed unchecked.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual bool RetriveLicenseCodeFromService(string filename) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RetriveLicenseCodeFromService", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool RetriveLicenseCodeFromService_val = this.ocx.RetriveLicenseCodeFromService(filename);
            return RetriveLicenseCodeFromService_val;
        }
        
        /// <summary>
        /// Returns ocx's string as is; no state in the wrapper changes.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual string DeactivateLicenseService() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DeactivateLicenseService", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string DeactivateLicenseService_val = this.ocx.DeactivateLicenseService();
            return DeactivateLicenseService_val;
        }
        
        /// <summary>
        /// Returns a LicenseStatus, the same enum as the Status property. The LeaseExpired event is
        /// not raised by this wrapper here.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual LogicNPLicensing.LicenseStatus RenewLease() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RenewLease", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            LogicNPLicensing.LicenseStatus RenewLease_val = this.ocx.RenewLease();
            return RenewLease_val;
        }
        
        /// <summary>
        /// Returns ocx's bool unchanged.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual bool SurrenderLease() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SurrenderLease", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool SurrenderLease_val = this.ocx.SurrenderLease();
            return SurrenderLease_val;
        }
        
        /// <summary>
        /// Forwarded like every other member, so it also throws when ocx is null.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual void AboutBox() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AboutBox", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.AboutBox();
        }
        
        /// <summary>
        /// The string goes to ocx and the result comes back unchanged; no transformation happens in
        /// this class.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual string DecryptString(string str) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DecryptString", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string DecryptString_val = this.ocx.DecryptString(str);
            return DecryptString_val;
        }
        
        /// <summary>
        /// This hides Component.Dispose rather than overriding it. A call through an
        /// AxCryptoLicense reference reaches only ocx, while a call through IDisposable or
        /// Component, as in a using block or a form disposing its controls, runs the base Control
        /// disposal and not this method. With ocx null, this one throws.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual void Dispose() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Dispose", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Dispose();
        }
        
        /// <summary>
        /// The string goes to ocx and ocx's result is returned as is.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual string EncryptString(string str) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EncryptString", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string EncryptString_val = this.ocx.EncryptString(str);
            return EncryptString_val;
        }
        
        /// <summary>
        /// paramNames and paramValues are typed object and forwarded as given, so their shape and
        /// length are for ocx to handle.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual string QueryWebService(string methodName, object paramNames, object paramValues) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("QueryWebService", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string QueryWebService_val = this.ocx.QueryWebService(methodName, paramNames, paramValues);
            return QueryWebService_val;
        }
        
        /// <summary>
        /// Returns ocx's success flag unchanged; the name belongs to this method, not to any
        /// collection.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual bool Remove() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Remove", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool pvarfSuccess = this.ocx.Remove();
            return pvarfSuccess;
        }
        
        /// <summary>
        /// Takes a plain int rather than the LicenseFeatures enum; both arguments reach ocx as
        /// given.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual bool IsFeaturePresent(int feature, bool considerHigherFeatures) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("IsFeaturePresent", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool IsFeaturePresent_val = this.ocx.IsFeaturePresent(feature, considerHigherFeatures);
            return IsFeaturePresent_val;
        }
        
        /// <summary>
        /// Returns ocx's bool, asked anew on each call.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual bool IsEvaluationExpired() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("IsEvaluationExpired", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool IsEvaluationExpired_val = this.ocx.IsEvaluationExpired();
            return IsEvaluationExpired_val;
        }
        
        /// <summary>
        /// Returns ocx's bool, asked anew on each call.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual bool IsEvaluationLicense() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("IsEvaluationLicense", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool IsEvaluationLicense_val = this.ocx.IsEvaluationLicense();
            return IsEvaluationLicense_val;
        }
        
        /// <summary>
        /// Both strings are forwarded unchanged and ocx's bool returned.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual bool GetLicenseFromProfile(string profileName, string userData) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetLicenseFromProfile", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool GetLicenseFromProfile_val = this.ocx.GetLicenseFromProfile(profileName, userData);
            return GetLicenseFromProfile_val;
        }
        
        /// <summary>
        /// dataBlob is typed object and handed over as is; the wrapper performs no encoding itself.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual string EncodeToBase64String(object dataBlob) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EncodeToBase64String", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string EncodeToBase64String_val = this.ocx.EncodeToBase64String(dataBlob);
            return EncodeToBase64String_val;
        }
        
        /// <summary>
        /// The result is typed object, so callers cast it to the type they expect.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual object DecodeFromBase64String(string encodedStr) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DecodeFromBase64String", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            object DecodeFromBase64String_val = this.ocx.DecodeFromBase64String(encodedStr);
            return DecodeFromBase64String_val;
        }
        
        /// <summary>
        /// Void call forwarded to ocx. The SaveEvaluationInfo and LoadEvaluationInfo events are not
        /// raised by this wrapper here.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual void ResetEvaluationInfo() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ResetEvaluationInfo", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ResetEvaluationInfo();
        }
        
        /// <summary>
        /// Returns ocx's bool unchanged.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual bool IsEvaluationTampered() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("IsEvaluationTampered", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool IsEvaluationTampered_val = this.ocx.IsEvaluationTampered();
            return IsEvaluationTampered_val;
        }
        
        /// <summary>
        /// Returns ocx's bool unchanged.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual bool IsLicenseDisabledInService() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("IsLicenseDisabledInService", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool IsLicenseDisabledInService_val = this.ocx.IsLicenseDisabledInService();
            return IsLicenseDisabledInService_val;
        }
        
        /// <summary>
        /// Returns ocx's string as is; whether an empty or null result means anything is left to
        /// the caller.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual string Deactivate() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Deactivate", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string Deactivate_val = this.ocx.Deactivate();
            return Deactivate_val;
        }
        
        /// <summary>
        /// Returns ocx's bool unchanged, asked anew on each call.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual bool ValidateSignature() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ValidateSignature", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool ValidateSignature_val = this.ocx.ValidateSignature();
            return ValidateSignature_val;
        }
        
        /// <summary>
        /// The object argument is forwarded as is, like EncodeToBase64String.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual string EncodeToBase32String(object dataBlob) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EncodeToBase32String", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string EncodeToBase32String_val = this.ocx.EncodeToBase32String(dataBlob);
            return EncodeToBase32String_val;
        }
        
        /// <summary>
        /// Returns an object that callers must cast, like DecodeFromBase64String.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual object DecodeFromBase32String(string encodedStr) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DecodeFromBase32String", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            object DecodeFromBase32String_val = this.ocx.DecodeFromBase32String(encodedStr);
            return DecodeFromBase32String_val;
        }
        
        /// <summary>
        /// String in, string out, with no conversion done in this class.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual string Base32StringToBase64String(string base32String) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Base32StringToBase64String", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string Base32StringToBase64String_val = this.ocx.Base32StringToBase64String(base32String);
            return Base32StringToBase64String_val;
        }
        
        /// <summary>
        /// Mirror of the method above, also done entirely by ocx.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual string Base64StringToBase32String(string base64String) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Base64StringToBase32String", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string Base64StringToBase32String_val = this.ocx.Base64StringToBase32String(base64String);
            return Base64StringToBase32String_val;
        }
        
        /// <summary>
        /// The parameter name is kept as declared; the string goes to ocx unchecked.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual bool IsSerial(string serialSting) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("IsSerial", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool IsSerial_val = this.ocx.IsSerial(serialSting);
            return IsSerial_val;
        }
        
        /// <summary>
        /// Returns a SerialValidationResult from ocx, unlike the bool of GetLicenseFromProfile.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual LogicNPLicensing.SerialValidationResult GetLicenseFromSerial(string serial, string userData) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetLicenseFromSerial", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            LogicNPLicensing.SerialValidationResult GetLicenseFromSerial_val = this.ocx.GetLicenseFromSerial(serial, userData);
            return GetLicenseFromSerial_val;
        }
        
        /// <summary>
        /// Takes the feature as an int passed in bitNum, forwarded with the flag as given.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual bool IsFeaturePresentEx(int bitNum, bool considerHigherFeatures) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("IsFeaturePresentEx", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool IsFeaturePresentEx_val = this.ocx.IsFeaturePresentEx(bitNum, considerHigherFeatures);
            return IsFeaturePresentEx_val;
        }
        
        /// <summary>
        /// Returns ocx's string as is.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual string DeactivateLocally() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DeactivateLocally", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string DeactivateLocally_val = this.ocx.DeactivateLocally();
            return DeactivateLocally_val;
        }
        
        /// <summary>
        /// The method whose name forced the event to be called DeleteDeactivationRecordEvent.
        /// Calling it does not raise that event in this class.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual bool DeleteDeactivationRecord() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DeleteDeactivationRecord", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool DeleteDeactivationRecord_val = this.ocx.DeleteDeactivationRecord();
            return DeleteDeactivationRecord_val;
        }
        
        /// <summary>
        /// Returns an int, the same width as GetRemainingActivationCount.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual int GetCurrentActivationCount() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetCurrentActivationCount", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int GetCurrentActivationCount_val = this.ocx.GetCurrentActivationCount();
            return GetCurrentActivationCount_val;
        }
        
        /// <summary>
        /// Returns ocx's string unchanged.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual string PingLicenseService() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PingLicenseService", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string PingLicenseService_val = this.ocx.PingLicenseService();
            return PingLicenseService_val;
        }
        
        /// <summary>
        /// Counterpart of DisableInLicenseService, with the same guard and bool passthrough.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual bool EnableInLicenseService() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EnableInLicenseService", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool pvarfOk = this.ocx.EnableInLicenseService();
            return pvarfOk;
        }
        
        /// <summary>
        /// Returns ocx's bool; the wrapper keeps no copies of loaded values, so properties read
        /// afterwards go to ocx.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual bool Load() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Load", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool Load_val = this.ocx.Load();
            return Load_val;
        }
        
        /// <summary>
        /// Returns ocx's bool unchanged; nothing is flushed by the wrapper itself.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual bool Save() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Save", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool Save_val = this.ocx.Save();
            return Save_val;
        }
        
        /// <summary>
        /// src is typed object and forwarded as is; what it must be is decided by ocx.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual void CopySettingsFrom(object src) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CopySettingsFrom", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.CopySettingsFrom(src);
        }
        
        /// <summary>
        /// Connects the control's events to the multicaster through a COM connection point. Not
        /// called here: there is no COM, and the licensing stand-in raises no events. The
        /// multicaster must exist before the cookie is built, because the cookie connects it.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected virtual void CreateSink() {
            // A failure in either step is swallowed by the empty catch. If the cookie constructor
            // throws, eventMulticaster stays set while cookie stays null, and no error reaches the
            // caller.
            try {
                this.eventMulticaster = new AxCryptoLicenseEventMulticaster(this);
                // Connects for the _DCryptoLicenseEvents interface only, with ocx as the source.
                // The cookie must be stored, because DetachSink disconnects through it.
                this.cookie = new AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(LogicNPLicensing._DCryptoLicenseEvents));
            }
            catch (Exception) {
            }
        }
        
        /// <summary>
        /// Disconnects the sink that CreateSink connected (not called here, like CreateSink). Once
        /// it has run, the control's events stop arriving.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected virtual void DetachSink() {
            // If CreateSink never ran or failed before assigning the cookie, cookie is null and
            // this call throws NullReferenceException, which the catch absorbs, so the method then
            // does nothing.
            try {
                this.cookie.Disconnect();
            }
            catch (Exception) {
            }
        }
        
        /// <summary>
        /// The constructor calls this; the stand-in takes the place of the COM object. A failed
        /// cast is swallowed, ocx stays null, and every property and method then throws
        /// InvalidActiveXStateException.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected virtual void AttachInterfaces() {
            // The catch covers both the constructor call and the interface cast, and nothing is
            // logged or rethrown.
            try {
                this.ocx = ((LogicNPLicensing._DCryptoLicense)(new LogicNPLicensing.CryptoLicense()));
            }
            catch (Exception) {
            }
        }
        
        /// <summary>
        /// Internal, so only code in this assembly can raise the event; the null check makes
        /// raising with no subscribers a no-op. Handlers run synchronously, in subscription order,
        /// on the calling thread, and an exception from one stops the rest and propagates to the
        /// caller.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal void RaiseCumulativeRunTimeExceeded(object sender, EventArgs e) {
            if ((this.cumulativeRunTimeExceeded != null)) {
                this.cumulativeRunTimeExceeded(sender, e);
            }
        }
        
        /// <summary>
        /// Same rules as RaiseCumulativeRunTimeExceeded, over runTimeExceeded.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal void RaiseRunTimeExceeded(object sender, EventArgs e) {
            if ((this.runTimeExceeded != null)) {
                this.runTimeExceeded(sender, e);
            }
        }
        
        /// <summary>
        /// Passes sender and e unchanged to every subscriber in turn; e is not copied per handler.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal void RaiseGetLocalMachineCode(object sender, _DCryptoLicenseEvents_GetLocalMachineCodeEvent e) {
            if ((this.getLocalMachineCode != null)) {
                this.getLocalMachineCode(sender, e);
            }
        }
        
        /// <summary>
        /// Does nothing without subscribers; otherwise each handler runs in the order it was added.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal void RaiseIsMachineCodeValid(object sender, _DCryptoLicenseEvents_IsMachineCodeValidEvent e) {
            if ((this.isMachineCodeValid != null)) {
                this.isMachineCodeValid(sender, e);
            }
        }
        
        /// <summary>
        /// Synchronous like the other Raise methods, so a slow handler holds up whoever called it.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal void RaiseFloatingHeartBeat(object sender, _DCryptoLicenseEvents_FloatingHeartBeatEvent e) {
            if ((this.floatingHeartBeat != null)) {
                this.floatingHeartBeat(sender, e);
            }
        }
        
        /// <summary>
        /// Plain EventArgs version over leaseExpired; the null check skips the call when nobody
        /// subscribed.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal void RaiseLeaseExpired(object sender, EventArgs e) {
            if ((this.leaseExpired != null)) {
                this.leaseExpired(sender, e);
            }
        }
        
        /// <summary>
        /// Same pattern over isDeactivationRecordPresent; a handler added twice is called twice.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal void RaiseIsDeactivationRecordPresent(object sender, _DCryptoLicenseEvents_IsDeactivationRecordPresentEvent e) {
            if ((this.isDeactivationRecordPresent != null)) {
                this.isDeactivationRecordPresent(sender, e);
            }
        }
        
        /// <summary>
        /// Same pattern over createDeactivationRecord.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal void RaiseCreateDeactivationRecord(object sender, _DCryptoLicenseEvents_CreateDeactivationRecordEvent e) {
            if ((this.createDeactivationRecord != null)) {
                this.createDeactivationRecord(sender, e);
            }
        }
        
        /// <summary>
        /// Raises the event exposed as DeleteDeactivationRecordEvent, whose field keeps the shorter
        /// name.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal void RaiseDeleteDeactivationRecord(object sender, _DCryptoLicenseEvents_DeleteDeactivationRecordEvent e) {
            if ((this.deleteDeactivationRecord != null)) {
                this.deleteDeactivationRecord(sender, e);
            }
        }
        
        /// <summary>
        /// Same pattern over saveEvaluationInfo; an exception thrown by a handler is not caught
        /// here.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal void RaiseSaveEvaluationInfo(object sender, _DCryptoLicenseEvents_SaveEvaluationInfoEvent e) {
            if ((this.saveEvaluationInfo != null)) {
                this.saveEvaluationInfo(sender, e);
            }
        }
        
        /// <summary>
        /// Same pattern over loadEvaluationInfo.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal void RaiseLoadEvaluationInfo(object sender, _DCryptoLicenseEvents_LoadEvaluationInfoEvent e) {
            if ((this.loadEvaluationInfo != null)) {
                this.loadEvaluationInfo(sender, e);
            }
        }
        
        /// <summary>
        /// Same pattern over saveCustomInfo.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal void RaiseSaveCustomInfo(object sender, _DCryptoLicenseEvents_SaveCustomInfoEvent e) {
            if ((this.saveCustomInfo != null)) {
                this.saveCustomInfo(sender, e);
            }
        }
        
        /// <summary>
        /// Same pattern over loadCustomInfo, the last of the twelve event fields.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal void RaiseLoadCustomInfo(object sender, _DCryptoLicenseEvents_LoadCustomInfoEvent e) {
            if ((this.loadCustomInfo != null)) {
                this.loadCustomInfo(sender, e);
            }
        }
    }
}
