/*
 * Declares the COM interop surface for an ActiveX control that produces QR code images: a
 * creatable control class, the dispatch interface it implements, an event source interface and a
 * set of option enums. Calls reach the control through IDispatch by DispId, so each method and
 * property on QRmakerClass must carry the same DispId as its match on _DQRmaker. Because methods
 * are marked PreserveSig, the control's short status result is returned as is rather than turned
 * into an exception.
 */
namespace QRMAKERLib
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Its event interface declares no members, so this helper implements no handlers.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden), ClassInterface(ClassInterfaceType.None)]
    public sealed class _DQRmakerEvents_SinkHelper : _DQRmakerEvents
    {
        /// <summary>
        /// Starts at zero; it is public, so code outside the class can set it.
        /// </summary>
        public int m_dwCookie;

        internal _DQRmakerEvents_SinkHelper()
        {
            this.m_dwCookie = 0;
        }
    }
    /// <summary>
    /// The ComSourceInterfaces string names source interfaces separated by null characters, with a
    /// double null at the end. FLicensed means creation can require a license.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None), Guid("0D300FC3-B2EA-11D1-8D3B-444553540000"), ComSourceInterfaces("QRMAKERLib._DQRmakerEvents\0\0")]
    [ComImport, TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FLicensed | TypeLibTypeFlags.FControl)]
    public class QRmakerClass : _DQRmaker, QRmaker, _DQRmakerEvents_Event
    {
        /// <summary>
        /// Extern members marked InternalCall get their bodies from the runtime's COM dispatch, not
        /// from C#.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(24), PreserveSig]
        public virtual extern short CreateQrMetaFile([ComAliasName("stdole.OLE_HANDLE")] int hDC, [MarshalAs(UnmanagedType.Struct)] object fileName, short enhancedSw);
        [DispId(25), PreserveSig, MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern short DrawQrImage([ComAliasName("stdole.OLE_HANDLE")] int hDC, int x, int y);
        /// <summary>
        /// -550 and -552 are the standard OLE stock DispIds for Refresh and AboutBox.
        /// </summary>
        [DispId(-550), MethodImpl(MethodImplOptions.InternalCall), PreserveSig]
        public virtual extern void Refresh();
        [MethodImpl(MethodImplOptions.InternalCall), PreserveSig, DispId(26)]
        public virtual extern short QrImageCopy(short enhancedSw);
        [DispId(-552), MethodImpl(MethodImplOptions.InternalCall), PreserveSig]
        public virtual extern void AboutBox();
        /// <summary>
        /// The value set here must be one of enumModelNo's values, which start at 1, so 0 names no
        /// model.
        /// </summary>
        [DispId(1)]
        public virtual extern enumModelNo ModelNo { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(2)]
        public virtual extern short CellPitch { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(3)]
        public virtual extern short CellUnit { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(4)]
        public virtual extern short QuietZone { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// Marshals as a VARIANT, so the caller chooses the data's runtime type.
        /// </summary>
        [DispId(5)]
        public virtual extern object InputDataB { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(6)]
        public virtual extern object Picture { [MethodImpl(MethodImplOptions.InternalCall)] get; }
    }
    /// <summary>
    /// Shares its Guid with QRmaker, so both names refer to one interface id.
    /// </summary>
    [ComImport, InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable), Guid("0D300FC1-B2EA-11D1-8D3B-444553540000")]
    public interface _DQRmaker
    {
        [DispId(24), PreserveSig, MethodImpl(MethodImplOptions.InternalCall)]
        short CreateQrMetaFile([ComAliasName("stdole.OLE_HANDLE")] int hDC, [MarshalAs(UnmanagedType.Struct)] object fileName, short enhancedSw);
        [PreserveSig, MethodImpl(MethodImplOptions.InternalCall), DispId(25)]
        short DrawQrImage([ComAliasName("stdole.OLE_HANDLE")] int hDC, int x, int y);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(-550), PreserveSig]
        void Refresh();
        [DispId(26), PreserveSig, MethodImpl(MethodImplOptions.InternalCall)]
        short QrImageCopy(short enhancedSw);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(-552), PreserveSig]
        void AboutBox();
        [DispId(1)]
        enumModelNo ModelNo { get; set; }
        [DispId(2)]
        short CellPitch { get; set; }
        [DispId(3)]
        short CellUnit { get; set; }
        [DispId(4)]
        short QuietZone { get; set; }
        [DispId(5)]
        object InputDataB { get; set; }
        /// <summary>
        /// The control hands back an IPictureDisp; a stand-in may hand back a System.Drawing.Image.
        /// </summary>
        [DispId(6)]
        object Picture { get; }
    }
    /// <summary>
    /// CoClass makes a "new QRmaker()" expression create a QRmakerClass.
    /// </summary>
    [ComImport, Guid("0D300FC1-B2EA-11D1-8D3B-444553540000"), CoClass(typeof(QRmakerClass))]
    public interface QRmaker : _DQRmaker, _DQRmakerEvents_Event
    {
    }
    /// <summary>
    /// With no members, the control's event source exposes no events here.
    /// </summary>
    [ComImport, InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FHidden), Guid("0D300FC2-B2EA-11D1-8D3B-444553540000")]
    public interface _DQRmakerEvents
    {
    }
    /// <summary>
    /// ComVisible false keeps this .NET-side interface out of COM; it has no events to subscribe
    /// to.
    /// </summary>
    [ComVisible(false), ComEventInterface(typeof(_DQRmakerEvents), typeof(_DQRmakerEvents_EventProvider))]
    public interface _DQRmakerEvents_Event
    {
    }
    public enum enumAutoRedraw
    {
        ArOff,
        ArOn
    }
    /// <summary>
    /// The four QR error correction levels, numbered 0 (L) through 3 (H).
    /// </summary>
    public enum enumEccLevel
    {
        L,
        M,
        Q,
        H
    }
    public enum enumGapAdjust
    {
        GpAjOff,
        GpAjOn
    }
    /// <summary>
    /// Explicit values start at 1; microQR is 3.
    /// </summary>
    public enum enumModelNo
    {
        Model1 = 1,
        Model2 = 2,
        microQR = 3
    }
    /// <summary>
    /// Rotation steps of 90 degrees, numbered 0 to 3.
    /// </summary>
    public enum enumRotate
    {
        D0,
        D90,
        D180,
        D270
    }
    public enum enumThrowError
    {
        TrErOff,
        TrErOn
    }
}
