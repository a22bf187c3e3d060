/*
 * Connects a COM event interface to .NET delegates. Each callback method checks its matching
 * public delegate field and invokes it with the same arguments, or does nothing when the field is
 * null. Callers wire up behavior by assigning those fields after construction. For callbacks with
 * ref parameters, whatever the delegate writes back is returned to the event's caller, so a field
 * left null means the caller keeps whatever value it passed in.
 */
namespace LogicNPLicensing {
    using System.Runtime.InteropServices;

    /// <summary>
    /// ClassInterfaceType.None means COM sees no generated class interface, only the implemented
    /// event interface. FHidden marks the type as hidden in type-library browsers.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    public sealed class _DCryptoLicenseEvents_SinkHelper : _DCryptoLicenseEvents {
        
        /// <summary>
        /// Every delegate field below is public and starts as null; each is read only by the
        /// callback method of the matching name. Assigning null again turns that event back into a
        /// no-op.
        /// </summary>
        public _DCryptoLicenseEvents_CumulativeRunTimeExceededEventHandler m_CumulativeRunTimeExceededDelegate;
        
        public _DCryptoLicenseEvents_RunTimeExceededEventHandler m_RunTimeExceededDelegate;
        
        public _DCryptoLicenseEvents_GetLocalMachineCodeEventHandler m_GetLocalMachineCodeDelegate;
        
        public _DCryptoLicenseEvents_IsMachineCodeValidEventHandler m_IsMachineCodeValidDelegate;
        
        public _DCryptoLicenseEvents_FloatingHeartBeatEventHandler m_FloatingHeartBeatDelegate;
        
        public _DCryptoLicenseEvents_LeaseExpiredEventHandler m_LeaseExpiredDelegate;
        
        public _DCryptoLicenseEvents_IsDeactivationRecordPresentEventHandler m_IsDeactivationRecordPresentDelegate;
        
        public _DCryptoLicenseEvents_CreateDeactivationRecordEventHandler m_CreateDeactivationRecordDelegate;
        
        public _DCryptoLicenseEvents_DeleteDeactivationRecordEventHandler m_DeleteDeactivationRecordDelegate;

        public _DCryptoLicenseEvents_SaveEvaluationInfoEventHandler m_SaveEvaluationInfoDelegate;

        public _DCryptoLicenseEvents_LoadEvaluationInfoEventHandler m_LoadEvaluationInfoDelegate;

        public _DCryptoLicenseEvents_SaveCustomInfoEventHandler m_SaveCustomInfoDelegate;

        public _DCryptoLicenseEvents_LoadCustomInfoEventHandler m_LoadCustomInfoDelegate;

        /// <summary>
        /// Set to zero by the constructor and never read or written by any other code in this
        /// class.
        /// </summary>
        public int m_dwCookie;
        
        /// <summary>
        /// NoInlining, here and on every callback, stops the JIT from folding these small
        /// forwarding methods into their callers. With no handler assigned, the event is silently
        /// ignored.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public void CumulativeRunTimeExceeded() {
            if ((this.m_CumulativeRunTimeExceededDelegate != null)) {
                this.m_CumulativeRunTimeExceededDelegate();
            }
            else {
                return;
            }
        }
        
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public void RunTimeExceeded() {
            if ((this.m_RunTimeExceededDelegate != null)) {
                this.m_RunTimeExceededDelegate();
            }
            else {
                return;
            }
        }
        
        /// <summary>
        /// Because n is passed by ref, a handler can replace it and the caller sees the new object.
        /// With no handler, n comes back exactly as the caller passed it.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public void GetLocalMachineCode(ref object n) {
            if ((this.m_GetLocalMachineCodeDelegate != null)) {
                this.m_GetLocalMachineCodeDelegate(ref n);
            }
            else {
                return;
            }
        }
        
        /// <summary>
        /// The handler can overwrite the validation result through ref n. When no handler is
        /// assigned, the value the caller supplied stands as the answer.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public void IsMachineCodeValid(ref MachineCodeValidationResult n) {
            if ((this.m_IsMachineCodeValidDelegate != null)) {
                this.m_IsMachineCodeValidDelegate(ref n);
            }
            else {
                return;
            }
        }
        
        /// <summary>
        /// Both arguments are passed by value, so nothing the handler does to them reaches the
        /// caller.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public void FloatingHeartBeat(FloatingHeartBeatResult n, bool o) {
            if ((this.m_FloatingHeartBeatDelegate != null)) {
                this.m_FloatingHeartBeatDelegate(n, o);
            }
            else {
                return;
            }
        }
        
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public void LeaseExpired() {
            if ((this.m_LeaseExpiredDelegate != null)) {
                this.m_LeaseExpiredDelegate();
            }
            else {
                return;
            }
        }
        
        /// <summary>
        /// The string is input only, while o is the reply slot the handler may set. With no
        /// handler, o keeps the caller's starting value, for example whatever default it chose
        /// before raising the event.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public void IsDeactivationRecordPresent(string n, ref DefaultableBoolean o) {
            if ((this.m_IsDeactivationRecordPresentDelegate != null)) {
                this.m_IsDeactivationRecordPresentDelegate(n, ref o);
            }
            else {
                return;
            }
        }
        
        /// <summary>
        /// Same shape as the presence check: string in, and the DefaultableBoolean written back
        /// through ref o only if a handler runs.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public void CreateDeactivationRecord(string n, ref DefaultableBoolean o) {
            if ((this.m_CreateDeactivationRecordDelegate != null)) {
                this.m_CreateDeactivationRecordDelegate(n, ref o);
            }
            else {
                return;
            }
        }
        
        /// <summary>
        /// Mirrors the create callback; ref o carries the handler's outcome back, and it stays
        /// untouched when no delegate is set.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public void DeleteDeactivationRecord(string n, ref DefaultableBoolean o) {
            if ((this.m_DeleteDeactivationRecordDelegate != null)) {
                this.m_DeleteDeactivationRecordDelegate(n, ref o);
            }
            else {
                return;
            }
        }
        
        /// <summary>
        /// The data object n goes to the handler by value, and the bool o is the handler's reply.
        /// If no handler is assigned, o keeps the value the caller passed in.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public void SaveEvaluationInfo(object n, ref bool o) {
            if ((this.m_SaveEvaluationInfoDelegate != null)) {
                this.m_SaveEvaluationInfoDelegate(n, ref o);
            }
            else {
                return;
            }
        }
        
        /// <summary>
        /// Loading is the reverse of saving: the handler supplies the data by assigning ref n, and
        /// without one n is returned unchanged.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public void LoadEvaluationInfo(ref object n) {
            if ((this.m_LoadEvaluationInfoDelegate != null)) {
                this.m_LoadEvaluationInfoDelegate(ref n);
            }
            else {
                return;
            }
        }
        
        /// <summary>
        /// Same contract as SaveEvaluationInfo: n is data in, and ref o carries the handler's
        /// result back.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public void SaveCustomInfo(object n, ref bool o) {
            if ((this.m_SaveCustomInfoDelegate != null)) {
                this.m_SaveCustomInfoDelegate(n, ref o);
            }
            else {
                return;
            }
        }
        
        /// <summary>
        /// The handler fills ref n with the loaded data. When no delegate is set, the caller gets
        /// its own input back.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public void LoadCustomInfo(ref object n) {
            if ((this.m_LoadCustomInfoDelegate != null)) {
                this.m_LoadCustomInfoDelegate(ref n);
            }
            else {
                return;
            }
        }
        
        /// <summary>
        /// The constructor is internal, so only code in this assembly can create the helper. The
        /// explicit zero and null assignments match the fields' default values, and they leave
        /// every event unhandled until a delegate is assigned.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal _DCryptoLicenseEvents_SinkHelper() {
            this.m_dwCookie = 0;
            this.m_CumulativeRunTimeExceededDelegate = null;
            this.m_RunTimeExceededDelegate = null;
            this.m_GetLocalMachineCodeDelegate = null;
            this.m_IsMachineCodeValidDelegate = null;
            this.m_FloatingHeartBeatDelegate = null;
            this.m_LeaseExpiredDelegate = null;
            this.m_IsDeactivationRecordPresentDelegate = null;
            this.m_CreateDeactivationRecordDelegate = null;
            this.m_DeleteDeactivationRecordDelegate = null;
            this.m_SaveEvaluationInfoDelegate = null;
            this.m_LoadEvaluationInfoDelegate = null;
            this.m_SaveCustomInfoDelegate = null;
            this.m_LoadCustomInfoDelegate = null;
        }
    }
}
