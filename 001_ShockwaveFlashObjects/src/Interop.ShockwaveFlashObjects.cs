/*
 * Declares a COM interface that the runtime finds on a COM object by its GUID and calls through
 * the object's vtable.
 */
namespace ShockwaveFlashObjects
{
    /// <summary>
    /// Being IUnknown-based, the method's vtable slot follows only QueryInterface, AddRef and
    /// Release, with no IDispatch slots.
    /// </summary>
    [global::System.Runtime.InteropServices.ComImportAttribute()]
    [global::System.Runtime.InteropServices.GuidAttribute("C5598E60-B307-11D1-B27D-006008C3FBFB")]
    [global::System.Runtime.InteropServices.InterfaceTypeAttribute(global::System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIUnknown)]
    public interface ICanHandleException
    {
        /// <summary>
        /// The object argument is marshaled as a VARIANT.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void CanHandleException([global::System.Runtime.InteropServices.InAttribute()] ref global::stdole.EXCEPINFO pExcepInfo, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Struct)] ref object pvar);
    }
}
