/*
 * Declares the outgoing event contract of a COM drawing control, plus one delegate per event with
 * the same parameter list. Because the interface is dispatch-only, the control fires each event
 * through IDispatch::Invoke, and the runtime routes it by DispId, not by method name or order. A
 * sink that implements this interface can forward each call to the delegate of matching shape, so
 * .NET code subscribes with ordinary handlers. Changing a DispId or a parameter type breaks the
 * match with the control's type library.
 */
using System;
using System.Security;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace EWDRAWLib
{
    /// <summary>
    /// Event interface.
    /// </summary>
    [ComImport]
    [Guid("20EA3801-7619-4C3F-940B-50BB8F799FC2")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface _DAdrawEvents
    {
        /// <summary>
        /// Uses the standard OLE stock-event DispId for Click (-600); PreserveSig keeps the void
        /// signature as declared, with no HRESULT-to-exception translation on the sink side.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(-600)]
        void Click();

        /// <summary>
        /// Stock DblClick DispId (-601), taking no arguments, like Click.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(-601)]
        void DblClick();

        /// <summary>
        /// Stock MouseMove DispId (-606). The first four parameters follow the stock mouse-event
        /// layout, button and shift masks then the window position. The three doubles then add a
        /// coordinate triple, so handlers receive both positions in one call.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(-606)]
        void MouseMove(short Button, short Shift, int xWin, int yWin, double xCoordinate, double yCoordinate, double zCoordinate);

        /// <summary>
        /// Stock MouseDown DispId (-605), with the same seven parameters as MouseMove.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(-605)]
        void MouseDown(short Button, short Shift, int xWin, int yWin, double xCoordinate, double yCoordinate, double zCoordinate);

        /// <summary>
        /// Stock MouseUp DispId (-607); parameters match MouseDown, so one handler body can serve
        /// both delegates.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(-607)]
        void MouseUp(short Button, short Shift, int xWin, int yWin, double xCoordinate, double yCoordinate, double zCoordinate);

        /// <summary>
        /// Stock KeyDown DispId (-602). All three arguments are 16-bit shorts, unlike the ViewKey
        /// events further down, which use uint.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(-602)]
        void KeyDown(short KeyCode, short nRep, short Shift);

        /// <summary>
        /// Stock KeyUp DispId (-604), with the same arguments as KeyDown.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(-604)]
        void KeyUp(short KeyCode, short nRep, short Shift);

        /// <param name="info">文字列</param>
        /// <param name="isGetPoint">点取得の有無</param>
        /// <param name="isGetAngle">角度取得の有無</param>
        /// <param name="isGetValue">数値入力の有無</param>
        /// <param name="isGetEnt">図形取得の有無</param>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(700)]
        void GetProcInfo([MarshalAs(UnmanagedType.BStr)] string info, bool isGetPoint, bool isGetAngle, bool isGetValue, bool isGetEnt);

        /// <summary>
        /// Custom DispId 701 keeps these view mouse events apart from the stock mouse events,
        /// although the parameter lists are identical. A sink receives them as separate calls.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(701)]
        void ViewMouseMove(short Button, short Shift, int xWin, int yWin, double xCoordinate, double yCoordinate, double zCoordinate);

        /// <summary>
        /// Custom DispId 702, the view counterpart of MouseDown.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(702)]
        void ViewMouseDown(short Button, short Shift, int xWin, int yWin, double xCoordinate, double yCoordinate, double zCoordinate);

        /// <summary>
        /// Custom DispId 703, the view counterpart of MouseUp.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(703)]
        void ViewMouseUp(short Button, short Shift, int xWin, int yWin, double xCoordinate, double yCoordinate, double zCoordinate);

        /// <summary>
        /// ロード初期化後処理
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(704)]
        void AfterInit();

        /// <summary>
        /// DispId 705 goes to key-up and 706 to key-down, the reverse of the stock pair's order.
        /// Routing follows these numbers, so swapping them would deliver each event to the other
        /// handler. The parameters are uint with nFlags, so the ViewKey delegates cannot share the
        /// KeyDown or KeyUp delegate types.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(705)]
        void ViewKeyUp(uint KeyCode, uint nRep, uint nFlags);

        /// <summary>
        /// Custom DispId 706; the parameter order is the same as in ViewKeyUp.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(706)]
        void ViewKeyDown(uint KeyCode, uint nRep, uint nFlags);
    }

    /// <summary>
    /// Delegate declaration.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DAdrawEvents_ClickEventHandler();

    /// <summary>
    /// Delegate declaration.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DAdrawEvents_DblClickEventHandler();

    /// <summary>
    /// マウス移動イベント
    /// </summary>
    [ComVisible(false)]
    public delegate void _DAdrawEvents_MouseMoveEventHandler(short Button, short Shift, int xWin, int yWin, double xCoordinate, double yCoordinate, double zCoordinate);

    /// <summary>
    /// マウスボタンダウンイベント
    /// </summary>
    [ComVisible(false)]
    public delegate void _DAdrawEvents_MouseDownEventHandler(short Button, short Shift, int xWin, int yWin, double xCoordinate, double yCoordinate, double zCoordinate);

    /// <summary>
    /// マウスボタンアップイベント
    /// </summary>
    [ComVisible(false)]
    public delegate void _DAdrawEvents_MouseUpEventHandler(short Button, short Shift, int xWin, int yWin, double xCoordinate, double yCoordinate, double zCoordinate);

    /// <summary>
    /// キーダウンイベント
    /// </summary>
    [ComVisible(false)]
    public delegate void _DAdrawEvents_KeyDownEventHandler(short KeyCode, short nRep, short Shift);

    /// <summary>
    /// キーアップイベント
    /// </summary>
    [ComVisible(false)]
    public delegate void _DAdrawEvents_KeyUpEventHandler(short KeyCode, short nRep, short Shift);

    /// <summary>
    /// 処理情報通知イベント
    /// </summary>
    [ComVisible(false)]
    public delegate void _DAdrawEvents_GetProcInfoEventHandler([MarshalAs(UnmanagedType.BStr)] string info, bool isGetPoint, bool isGetAngle, bool isGetValue, bool isGetEnt);

    /// <summary>
    /// ビュー操作用マウス移動イベント
    /// </summary>
    [ComVisible(false)]
    public delegate void _DAdrawEvents_ViewMouseMoveEventHandler(short Button, short Shift, int xWin, int yWin, double xCoordinate, double yCoordinate, double zCoordinate);

    /// <summary>
    /// ビュー操作用マウスボタンダウンイベント
    /// </summary>
    [ComVisible(false)]
    public delegate void _DAdrawEvents_ViewMouseDownEventHandler(short Button, short Shift, int xWin, int yWin, double xCoordinate, double yCoordinate, double zCoordinate);

    /// <summary>
    /// ビュー操作用マウスボタンアップイベント
    /// </summary>
    [ComVisible(false)]
    public delegate void _DAdrawEvents_ViewMouseUpEventHandler(short Button, short Shift, int xWin, int yWin, double xCoordinate, double yCoordinate, double zCoordinate);

    /// <summary>
    /// ロード初期化後処理
    /// </summary>
    [ComVisible(false)]
    public delegate void _DAdrawEvents_AfterInitEventHandler();

    /// <summary>
    /// ビュー操作用キーアップイベント
    /// </summary>
    [ComVisible(false)]
    public delegate void _DAdrawEvents_ViewKeyUpEventHandler(uint KeyCode, uint nRep, uint nFlags);

    /// <summary>
    /// ビュー操作用キーダウンイベント
    /// </summary>
    [ComVisible(false)]
    public delegate void _DAdrawEvents_ViewKeyDownEventHandler(uint KeyCode, uint nRep, uint nFlags);
}
