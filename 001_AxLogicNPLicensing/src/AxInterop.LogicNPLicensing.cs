/*
 * Relays the CryptoLicense control's COM event callbacks to .NET event handlers on
 * AxCryptoLicense. For each COM callback, AxCryptoLicenseEventMulticaster wraps the arguments in a
 * small event object and calls the matching Raise method on its parent. Where the COM signature
 * has a ref parameter, it copies the event object's field back into that parameter afterwards, so
 * handlers return values by assigning those public fields. A separate helper class resolves a type
 * by metadata token and fills each of its public fields with a delegate built from a method that
 * is also found by token.
 */
using LogicNPLicensing;
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace AxLogicNPLicensing
{
    /// <summary>
    /// Handlers get the AxCryptoLicense as sender, because the multicaster passes its parent, along
    /// with the matching event object.
    /// </summary>
    public delegate void _DCryptoLicenseEvents_GetLocalMachineCodeEventHandler(object sender, _DCryptoLicenseEvents_GetLocalMachineCodeEvent e);
    public delegate void _DCryptoLicenseEvents_IsMachineCodeValidEventHandler(object sender, _DCryptoLicenseEvents_IsMachineCodeValidEvent e);
    public delegate void _DCryptoLicenseEvents_FloatingHeartBeatEventHandler(object sender, _DCryptoLicenseEvents_FloatingHeartBeatEvent e);
    public delegate void _DCryptoLicenseEvents_IsDeactivationRecordPresentEventHandler(object sender, _DCryptoLicenseEvents_IsDeactivationRecordPresentEvent e);
    public delegate void _DCryptoLicenseEvents_CreateDeactivationRecordEventHandler(object sender, _DCryptoLicenseEvents_CreateDeactivationRecordEvent e);
    public delegate void _DCryptoLicenseEvents_DeleteDeactivationRecordEventHandler(object sender, _DCryptoLicenseEvents_DeleteDeactivationRecordEvent e);
    public delegate void _DCryptoLicenseEvents_SaveEvaluationInfoEventHandler(object sender, _DCryptoLicenseEvents_SaveEvaluationInfoEvent e);
    public delegate void _DCryptoLicenseEvents_LoadEvaluationInfoEventHandler(object sender, _DCryptoLicenseEvents_LoadEvaluationInfoEvent e);
    public delegate void _DCryptoLicenseEvents_SaveCustomInfoEventHandler(object sender, _DCryptoLicenseEvents_SaveCustomInfoEvent e);
    public delegate void _DCryptoLicenseEvents_LoadCustomInfoEventHandler(object sender, _DCryptoLicenseEvents_LoadCustomInfoEvent e);

    /// <summary>
    /// The multicaster reads machineCode back after raising the event, so a handler that assigns it
    /// replaces the value the control receives.
    /// </summary>
    public class _DCryptoLicenseEvents_GetLocalMachineCodeEvent
    {
        public object machineCode;

        [MethodImpl(MethodImplOptions.NoInlining)]
        public _DCryptoLicenseEvents_GetLocalMachineCodeEvent(object machineCode)
        {
            this.machineCode = machineCode;
        }
    }

    public class _DCryptoLicenseEvents_IsMachineCodeValidEvent
    {
        /// <summary>
        /// isValid starts as the value the control supplied, and whatever handlers leave in it is
        /// copied back to the control.
        /// </summary>
        public MachineCodeValidationResult isValid;

        [MethodImpl(MethodImplOptions.NoInlining)]
        public _DCryptoLicenseEvents_IsMachineCodeValidEvent(MachineCodeValidationResult isValid)
        {
            this.isValid = isValid;
        }
    }

    /// <summary>
    /// Only carries data out to handlers: the multicaster reads nothing back, so changing either
    /// field has no effect on the control.
    /// </summary>
    public class _DCryptoLicenseEvents_FloatingHeartBeatEvent
    {
        public FloatingHeartBeatResult result;

        public bool exceptionOccurred;

        [MethodImpl(MethodImplOptions.NoInlining)]
        public _DCryptoLicenseEvents_FloatingHeartBeatEvent(FloatingHeartBeatResult result, bool exceptionOccurred)
        {
            this.result = result;
            this.exceptionOccurred = exceptionOccurred;
        }
    }

    /// <summary>
    /// recordID only goes to handlers, while eventResult is copied back to the control's ref
    /// argument after the event is raised.
    /// </summary>
    public class _DCryptoLicenseEvents_IsDeactivationRecordPresentEvent
    {
        public string recordID;

        public DefaultableBoolean eventResult;

        [MethodImpl(MethodImplOptions.NoInlining)]
        public _DCryptoLicenseEvents_IsDeactivationRecordPresentEvent(string recordID, DefaultableBoolean eventResult)
        {
            this.recordID = recordID;
            this.eventResult = eventResult;
        }
    }

    /// <summary>
    /// Same in/out split as the presence check: recordID is read-only input and eventResult is the
    /// value returned.
    /// </summary>
    public class _DCryptoLicenseEvents_CreateDeactivationRecordEvent
    {
        public string recordID;
        public DefaultableBoolean eventResult;

        [MethodImpl(MethodImplOptions.NoInlining)]
        public _DCryptoLicenseEvents_CreateDeactivationRecordEvent(string recordID, DefaultableBoolean eventResult)
        {
            this.recordID = recordID;
            this.eventResult = eventResult;
        }
    }

    /// <summary>
    /// recordID is input only, and eventResult is copied back to the control.
    /// </summary>
    public class _DCryptoLicenseEvents_DeleteDeactivationRecordEvent
    {
        public string recordID;
        public DefaultableBoolean eventResult;

        [MethodImpl(MethodImplOptions.NoInlining)]
        public _DCryptoLicenseEvents_DeleteDeactivationRecordEvent(string recordID, DefaultableBoolean eventResult)
        {
            this.recordID = recordID;
            this.eventResult = eventResult;
        }
    }

    /// <summary>
    /// Only handled is copied back. evalData arrives by value, so reassigning it in a handler does
    /// not reach the control.
    /// </summary>
    public class _DCryptoLicenseEvents_SaveEvaluationInfoEvent
    {
        public object evalData;

        public bool handled;

        [MethodImpl(MethodImplOptions.NoInlining)]
        public _DCryptoLicenseEvents_SaveEvaluationInfoEvent(object evalData, bool handled)
        {
            this.evalData = evalData;
            this.handled = handled;
        }
    }

    /// <summary>
    /// evalData is copied back, so a handler supplies the loaded data by assigning this field.
    /// </summary>
    public class _DCryptoLicenseEvents_LoadEvaluationInfoEvent
    {
        public object evalData;

        [MethodImpl(MethodImplOptions.NoInlining)]
        public _DCryptoLicenseEvents_LoadEvaluationInfoEvent(object evalData)
        {
            this.evalData = evalData;
        }
    }

    /// <summary>
    /// As with evaluation info, only handled flows back to the control, not customInfoData.
    /// </summary>
    public class _DCryptoLicenseEvents_SaveCustomInfoEvent
    {
        public object customInfoData;

        public bool handled;

        [MethodImpl(MethodImplOptions.NoInlining)]
        public _DCryptoLicenseEvents_SaveCustomInfoEvent(object customInfoData, bool handled)
        {
            this.customInfoData = customInfoData;
            this.handled = handled;
        }
    }

    /// <summary>
    /// customInfoData is copied back after the event, so assigning it returns the loaded data.
    /// </summary>
    public class _DCryptoLicenseEvents_LoadCustomInfoEvent
    {
        public object customInfoData;

        [MethodImpl(MethodImplOptions.NoInlining)]
        public _DCryptoLicenseEvents_LoadCustomInfoEvent(object customInfoData)
        {
            this.customInfoData = customInfoData;
        }
    }

    /// <summary>
    /// ClassInterfaceType.None means COM sees this class only through the event interface it
    /// implements.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    public class AxCryptoLicenseEventMulticaster : LogicNPLicensing._DCryptoLicenseEvents
    {
        /// <summary>
        /// Set once in the constructor and dereferenced by every callback without a null check, so
        /// it must be non-null.
        /// </summary>
        private AxCryptoLicense parent;

        [MethodImpl(MethodImplOptions.NoInlining)]
        public AxCryptoLicenseEventMulticaster(AxCryptoLicense parent)
        {
            this.parent = parent;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual void CumulativeRunTimeExceeded()
        {
            // Events without data still get a new EventArgs instance, not a shared one.
            EventArgs e = new EventArgs();
            parent.RaiseCumulativeRunTimeExceeded(parent, e);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual void RunTimeExceeded()
        {
            EventArgs e = new EventArgs();
            parent.RaiseRunTimeExceeded(parent, e);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual void GetLocalMachineCode(ref object machineCode)
        {
            // For example, if the control passes null and a handler sets e.machineCode to an
            // array, that array is what the ref parameter holds afterwards.
            _DCryptoLicenseEvents_GetLocalMachineCodeEvent e = new _DCryptoLicenseEvents_GetLocalMachineCodeEvent(machineCode);
            parent.RaiseGetLocalMachineCode(parent, e);
            machineCode = e.machineCode;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual void IsMachineCodeValid(ref MachineCodeValidationResult isValid)
        {
            _DCryptoLicenseEvents_IsMachineCodeValidEvent e = new _DCryptoLicenseEvents_IsMachineCodeValidEvent(isValid);
            parent.RaiseIsMachineCodeValid(parent, e);
            isValid = e.isValid;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual void FloatingHeartBeat(FloatingHeartBeatResult result, bool exceptionOccurred)
        {
            _DCryptoLicenseEvents_FloatingHeartBeatEvent e = new _DCryptoLicenseEvents_FloatingHeartBeatEvent(result, exceptionOccurred);
            // Fire-and-forget: no value is read back from the event object.
            parent.RaiseFloatingHeartBeat(parent, e);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual void LeaseExpired()
        {
            EventArgs e = new EventArgs();
            parent.RaiseLeaseExpired(parent, e);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual void IsDeactivationRecordPresent(string recordID, ref DefaultableBoolean eventResult)
        {
            // eventResult goes in with the control's current value and comes back with any
            // handler's change. recordID is not returned.
            _DCryptoLicenseEvents_IsDeactivationRecordPresentEvent e = new _DCryptoLicenseEvents_IsDeactivationRecordPresentEvent(recordID, eventResult);
            parent.RaiseIsDeactivationRecordPresent(parent, e);
            eventResult = e.eventResult;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual void CreateDeactivationRecord(string recordID, ref DefaultableBoolean eventResult)
        {
            _DCryptoLicenseEvents_CreateDeactivationRecordEvent e = new _DCryptoLicenseEvents_CreateDeactivationRecordEvent(recordID, eventResult);
            parent.RaiseCreateDeactivationRecord(parent, e);
            eventResult = e.eventResult;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual void DeleteDeactivationRecord(string recordID, ref DefaultableBoolean eventResult)
        {
            _DCryptoLicenseEvents_DeleteDeactivationRecordEvent e = new _DCryptoLicenseEvents_DeleteDeactivationRecordEvent(recordID, eventResult);
            parent.RaiseDeleteDeactivationRecord(parent, e);
            eventResult = e.eventResult;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual void SaveEvaluationInfo(object evalData, ref bool handled)
        {
            // handled starts with the control's value, so a handler that leaves it alone returns
            // it unchanged.
            _DCryptoLicenseEvents_SaveEvaluationInfoEvent e = new _DCryptoLicenseEvents_SaveEvaluationInfoEvent(evalData, handled);
            parent.RaiseSaveEvaluationInfo(parent, e);
            handled = e.handled;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual void LoadEvaluationInfo(ref object evalData)
        {
            // If no handler assigns evalData, the control gets back the same value it passed in.
            _DCryptoLicenseEvents_LoadEvaluationInfoEvent e = new _DCryptoLicenseEvents_LoadEvaluationInfoEvent(evalData);
            parent.RaiseLoadEvaluationInfo(parent, e);
            evalData = e.evalData;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual void SaveCustomInfo(object customInfoData, ref bool handled)
        {
            _DCryptoLicenseEvents_SaveCustomInfoEvent e = new _DCryptoLicenseEvents_SaveCustomInfoEvent(customInfoData, handled);
            parent.RaiseSaveCustomInfo(parent, e);
            handled = e.handled;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual void LoadCustomInfo(ref object customInfoData)
        {
            // The round trip works the same as for evaluation data: the field's final value
            // replaces the ref argument.
            _DCryptoLicenseEvents_LoadCustomInfoEvent e = new _DCryptoLicenseEvents_LoadCustomInfoEvent(customInfoData);
            parent.RaiseLoadCustomInfo(parent, e);
            customInfoData = e.customInfoData;
        }
    }
}
namespace DelegateBinding
{
    /// <summary>
    /// Fills static fields with delegates whose target methods are located purely through metadata
    /// tokens in this assembly.
    /// </summary>
    internal class DelegateFieldBinder
    {
        internal delegate void ObjectHandler(object o);

        /// <summary>
        /// Assigned by the static constructor, which runs before BindDelegateFields can first use
        /// it.
        /// </summary>
        internal static System.Reflection.Module manifestModule;

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void BindDelegateFields(int typeRowId)
        {
            // The row id plus the constant forms the token handed to ResolveType. A token that
            // does not resolve in this module makes the call throw.
            Type type = manifestModule.ResolveType(33554432 + typeRowId);
            System.Reflection.MethodInfo value;
            // GetFields with no binding flags returns only public fields, so non-public fields of
            // the resolved type are left unset.
            foreach (System.Reflection.FieldInfo field in type.GetFields())
            {
                // Each method token is the field's own token plus a fixed constant. For example, a
                // field with token T binds to the method whose token is T + 100663296.
                value = (System.Reflection.MethodInfo)manifestModule.ResolveMethod(field.MetadataToken + 100663296);
                // CreateDelegate uses the resolved type itself as the delegate type. The null
                // target for SetValue means the field is written as static.
                field.SetValue(null, Delegate.CreateDelegate(type, value));
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public DelegateFieldBinder()
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        static DelegateFieldBinder()
        {
            // Uses this assembly's manifest module, so every token resolves against this
            // assembly's own metadata.
            manifestModule = typeof(DelegateFieldBinder).Assembly.ManifestModule;
        }
    }
}
