/*
 * Links native command code to managed .NET objects: it launches managed commands by name,
 * disposes managed tabs held in GlobalTabs, and manages native editor objects kept in static
 * fields. Most helpers read or write a pointer or handle at a fixed offset inside a native struct.
 * The GCHandle helpers come in sets that allocate an empty handle, set its target, read it back
 * and free it, and must be used in that order. The command callbacks switch on a sub-command id: 0
 * creates state and then either advances or aborts the command, while -1 and -3 tear it down. Many
 * COM helpers raise E_POINTER through _com_issue_error when a required interface pointer is null.
 */
using System;
using System.Reflection;
using System.Windows.Forms;
using System.Drawing;
using BRIVORIO.CadFeatureReader;
using System.Runtime.InteropServices;
using BRIVORIO.ThreadSpecifyDepth;
using BRIVORIO.ThreadLayer;
using BRIVORIO.ThreadDatabase;

internal partial class Module1
{
    internal static unsafe void LaunchDotNETCommand(char* AssemblyName, char* ObjectName, char* CommandName)
    {
        // Passes zero arguments and a null argument array on to the full overload.
        LaunchDotNETCommand(AssemblyName, ObjectName, CommandName, 0, null);
    }

    internal static unsafe void LaunchDotNETCommand(char* AssemblyName, char* ObjectName, char* CommandName, int nArgs, tagVARIANT* pArgs)
    {
        // The full overload writes the command's result back through this ref; this overload
        // throws it away.
        object trash = null;

        LaunchDotNETCommand(AssemblyName, ObjectName, CommandName, nArgs, pArgs, ref trash);
    }

    internal static unsafe bool LaunchBoolDotNETCommand(char* AssemblyName, char* ObjectName, char* CommandName, int nArgs, tagVARIANT* pArgs)
    {
        // Only the bool result is passed back; the ref output written into trash is dropped.
        object trash = null;

        return LaunchBoolDotNETCommand(AssemblyName, ObjectName, CommandName, nArgs, pArgs, ref trash);
    }

    internal static void ClearDotNETTabs()
    {
        Int32 x;

        // Every tab is disposed first, and the list is emptied only after the loop, so the
        // index-based walk never sees the list shrink.
        for (x = 0; x < GlobalTabs.Tabs.Count; x++)
        {
            // An indexer element can't be passed by ref, so each entry goes through a local; the
            // list entry itself is removed by Clear below.
            object obj = GlobalTabs.Tabs[x];

            DisposeDotNETObject(ref obj);
        }

        GlobalTabs.Tabs.Clear();
    }

    internal static void ClearDotNETCadFeatureTab()
    {
        // The field is passed by ref, so DisposeDotNETObject can update the field itself, and
        // CadFeatureTabExists reads that same field.
        DisposeDotNETObject(ref GlobalTabs.cadFeatureTab);
    }

    internal static bool CadFeatureTabExists()
    {
        // Reports only whether the field is non-null; it does not check whether the object has
        // been disposed.
        if (GlobalTabs.cadFeatureTab == null)
            return false;
        else
            return true;
    }

    internal static void ClearRuledFeature()
    {
        DisposeDotNETObject(ref GlobalTabs.ruledFeature);
    }

    internal static void ClearAutoSave()
    {
        DisposeDotNETObject(ref GlobalTabs.autoSave);
    }

    internal static void ClearKnittedSurfacesTab()
    {
        DisposeDotNETObject(ref GlobalTabs.knittedSurfacesTab);
    }

    internal static void ClearProjectedCurveTab()
    {
        DisposeDotNETObject(ref GlobalTabs.projectedCurveTab);
    }

    internal static void ClearCurveFromSurfaceTab()
    {
        DisposeDotNETObject(ref GlobalTabs.curveFromSurfaceTab);
    }

    internal static unsafe System.Reflection.MethodInfo cxk(System.Type ObjectType, char* MethodName, int nParameters)
    {
        int i;
        System.Reflection.MethodInfo mi;
        // GetMethods returns public methods only, and in no guaranteed order.
        System.Reflection.MethodInfo[] methodInfo = ObjectType.GetMethods();

        // MethodName must point to a null-terminated UTF-16 string.
        string sname = new string(MethodName);

        // Linear search for the first method that matches both the name and the parameter count.
        // For MethodName "Run" and nParameters 2, Run() is skipped and Run(a, b) is returned. If
        // two overloads both take two parameters, whichever GetMethods lists first wins. Returns
        // null when nothing matches.
        for (i = 0; i < methodInfo.Length; i++)
        {
            mi = methodInfo[i];

            if (mi.Name == sname && mi.GetParameters().Length == nParameters)
            {
                return mi;
            }
        }
        return null;
    }

    internal static unsafe bool DecodeTechFont(ATL.cv* Str, tagLOGFONTW* pLogFont)
    {
        string str = new string(dwy((ATL.gc*)Str));

        // Any failure to parse or convert the font string returns false instead of throwing.
        try
        {
            // FontConverter parses the text form of a font into a Font, which ToLogFont then
            // copies into a LogFont.
            System.Drawing.FontConverter fc = new System.Drawing.FontConverter();

            System.Drawing.Font font = (System.Drawing.Font)fc.ConvertFromString(str);

            LogFont lf = new LogFont();

            font.ToLogFont(lf);

            IntPtr ptr = new IntPtr(pLogFont);

            // fDeleteOld is false because the destination holds no owned pointers that would need
            // releasing before the overwrite.
            Marshal.StructureToPtr(lf, ptr,/* fDeleteOld */ false);
        }
        catch (Exception Ex)
        {
            string err = Ex.Message;

            return false;
        }

        return true;
    }

    internal static unsafe CWinApp* AfxGetApp()
    {
        // Reads the pointer stored at offset 4 of the module state block.
        return *(CWinApp**)((nint)AfxGetModuleState() + 4);
    }

    internal static unsafe void cyr()
    {
        _atexit_m(&cys);
    }

    internal static unsafe void FeatureOnDemandFunc(int CmdId, int SubCmdId, int* Ierror)
    {
        // -3 and -1 share the teardown path, and 0 creates the editor; any other sub-command id
        // does nothing.
        switch (SubCmdId)
        {
            case -3:
            case -1:

                if (bqi != null)
                {
                    czr(bqi);

                    // bqi is checked again after czr, so teardown runs only if the field is still
                    // set once czr returns.
                    if (bqi != null)
                    {
                        // The pointer is kept in a local so delete frees the same object czm
                        // cleaned up, and bqi is then nulled so later calls see no editor.
                        CFeatureEditor* pThis = bqi;

                        czm(bqi);

                        delete(pThis);

                        bqi = null;
                    }
                }
                break;

            case 0:
                {
                    // Raw 8-byte storage is allocated first and then constructed in place by czl.
                    CFeatureEditor* pEditor = (CFeatureEditor*)@new(8u);
                    CFeatureEditor* pConstructed;
                    bool constructed = false;

                    // If czl throws, constructed stays false and the finally block frees the raw
                    // storage so it doesn't leak; on success the storage is kept.
                    try
                    {
                        // A failed allocation yields a null editor, which leads to AbortCommand
                        // below.
                        pConstructed = pEditor != null ? czl(pEditor) : null;

                        constructed = true;
                    }
                    finally
                    {
                        if (!constructed)
                            delete(pEditor);
                    }

                    bqi = pConstructed;

                    int AutoPreview;

                    AutoPreview = *(int*)((nint)pCurrentInput + 68);

                    // The command is aborted when the editor is null or czq returns false;
                    // otherwise it moves on to sub-command 1 with the string and int read from the
                    // current input.
                    if (bqi != null && czq(bqi, CmdId, AutoPreview) == true)
                    {
                        SetSubCommand(1, 0, (ATL.cv*)((nint)pCurrentInput + 84), *(int*)((nint)pCurrentInput + 88));
                    }
                    else
                        AbortCommand(/*bInput*/true, 0);

                    break;
                }
        }
    }

    internal static unsafe void* czs(CFeatureEditor* b, uint e)
    {
        // czm always runs; the storage is deleted only when bit 0 of e is set. For e = 1 the
        // object is cleaned up and freed, and for e = 0 it is only cleaned up. The returned
        // pointer must not be used after a delete.
        czm(b);
        if ((e & 1) != 0)
        {
            delete(b);
        }
        return b;
    }

    internal static unsafe agb* czu(agb* b)
    {
        *(agb**)((nint)b + 0) = null;
        return b;
    }

    internal static unsafe Esprit.IDualApplication* czw(agb* b)
    {
        // Returns the stored pointer unchecked and may return null, unlike dkq, which raises
        // E_POINTER.
        return *(Esprit.IDualApplication**)((nint)b + 0);
    }

    internal static unsafe agx* czy(agx* b)
    {
        *(agx**)((nint)b + 0) = null;
        return b;
    }

    internal static unsafe Esprit.IGraphicObject* dab(agx* b)
    {
        Esprit.IGraphicObject* lv = *(Esprit.IGraphicObject**)((nint)b + 0);
        // A null interface pointer raises E_POINTER (0x80004003) instead of being returned.
        if (lv == null)
        {
            _com_issue_error(unchecked((int)0x80004003));
        }
        return lv;
    }

    [System.Diagnostics.DebuggerStepThrough]
    internal static unsafe ajw* dad(ajw* b)
    {
        // GCHandle.Alloc(null) creates a Normal handle with no target; daf sets the target later.
        // The handle keeps its target alive until dae frees it.
        IntPtr gch = (IntPtr)System.Runtime.InteropServices.GCHandle.Alloc(null);
        *(void**)((nint)b + 0) = gch.ToPointer();
        return b;
    }
    [System.Diagnostics.DebuggerStepThrough]
    internal static unsafe void dae(ajw* b)
    {
        // Converting a zero IntPtr back to a GCHandle throws, so calling dae a second time, after
        // the slot has been nulled, fails at this cast.
        IntPtr gch = new IntPtr(*((void**)((nint)b + 0)));
        System.Runtime.InteropServices.GCHandle gchand = (System.Runtime.InteropServices.GCHandle)gch;
        gchand.Free();
        *(void**)((nint)b + 0) = null;
    }
    [System.Diagnostics.DebuggerStepThrough]
    internal static unsafe ajw* daf(ajw* b, FeatureEditorEventHandler t)
    {
        // Replaces the target inside the existing handle, so the slot value stays the same.
        IntPtr gch = new IntPtr(*((void**)((nint)b + 0)));
        System.Runtime.InteropServices.GCHandle gchand = (System.Runtime.InteropServices.GCHandle)gch;
        gchand.Target = t;
        return b;
    }
    internal static unsafe FeatureEditorEventHandler dag(ajw* b)
    {
        IntPtr gch = new IntPtr(*((void**)((nint)b + 0)));
        System.Runtime.InteropServices.GCHandle gchand = (System.Runtime.InteropServices.GCHandle)gch;
        // Returns null when no target has been set; a target of another type makes the cast throw.
        return (FeatureEditorEventHandler)(gchand.Target);
    }
    [System.Diagnostics.DebuggerStepThrough]
    internal static unsafe ajx* dah(ajx* b)
    {
        // Same pattern as dad, but the target can be any object.
        IntPtr gch = (IntPtr)System.Runtime.InteropServices.GCHandle.Alloc(null);
        *(void**)((nint)b + 0) = gch.ToPointer();
        return b;
    }
    [System.Diagnostics.DebuggerStepThrough]
    internal static unsafe void dai(ajx* b)
    {
        IntPtr gch = new IntPtr(*((void**)((nint)b + 0)));
        System.Runtime.InteropServices.GCHandle gchand = (System.Runtime.InteropServices.GCHandle)gch;
        gchand.Free();
        *(void**)((nint)b + 0) = null;
    }
    [System.Diagnostics.DebuggerStepThrough]
    internal static unsafe ajx* daj(ajx* b, object t)
    {
        IntPtr gch = new IntPtr(*((void**)((nint)b + 0)));
        System.Runtime.InteropServices.GCHandle gchand = (System.Runtime.InteropServices.GCHandle)gch;
        gchand.Target = t;
        return b;
    }
    internal static unsafe object dak(ajx* b)
    {
        IntPtr gch = new IntPtr(*((void**)((nint)b + 0)));
        System.Runtime.InteropServices.GCHandle gchand = (System.Runtime.InteropServices.GCHandle)gch;
        // dak and dal return the same target in the same way.
        return gchand.Target;
    }
    internal static unsafe object dal(ajx* b)
    {
        IntPtr gch = new IntPtr(*((void**)((nint)b + 0)));
        System.Runtime.InteropServices.GCHandle gchand = (System.Runtime.InteropServices.GCHandle)gch;
        return gchand.Target;
    }

    internal static void daq()
    {
        // daq, ddk and dfw all reset bqn, and dar, ddl and dfx all reset bqg, to GUID_NULL.
        bqn = GUID_NULL;
    }

    internal static void dar()
    {
        bqg = GUID_NULL;
    }

    internal static unsafe HWND__* dcb(CWnd* b)
    {
        // A null window object gives a null handle; otherwise the handle is read from offset 32.
        return b == null ? ((HWND__*)0) : *(HWND__**)((nint)b + 32);
    }

    internal static unsafe void dcc()
    {
        _atexit_m(&dcd);
    }

    internal static unsafe CEspritDoc* GetCurrentDoc()
    {
        // Returns null when there is no current input; otherwise the document pointer is read from
        // offset 52 of it.
        return pCurrentInput != null  ? *((CEspritDoc**)((nint)pCurrentInput + 52)) : ((CEspritDoc*)0);
    }

    internal static unsafe bool dcp(CAnalysisSettingsGUI* b)
    {
        bool r = false;

        IntPtr gch = new IntPtr(*(int*)((nint)b + 4));
        System.Runtime.InteropServices.GCHandle gchand = (System.Runtime.InteropServices.GCHandle)(gch);

        // Returns false when the handle has no target; otherwise it returns the Visible state of
        // the target, which must be a Control or the cast throws.
        if (gchand.Target != null)
        {
            gch = new IntPtr(*(int*)((nint)b + 4));

            System.Runtime.InteropServices.GCHandle t = (System.Runtime.InteropServices.GCHandle)(gch);

            r = ((Control)(t.Target)).Visible;
        }

        return r;
    }

    internal static unsafe IAnalysisSettingsGUI* GetAnalysisSettingGUI()
    {
        // Passes straight through to dch.
        return dch();
    }

    internal static unsafe afz* dcr(afz* b)
    {
        *(afz**)((nint)b + 0) = null;
        return b;
    }
    internal static unsafe Esprit.IDualDocument* dct(afz* b)
    {
        return *(Esprit.IDualDocument**)((nint)b + 0);
    }
    [System.Diagnostics.DebuggerStepThrough]
    internal static unsafe apk* dcv(apk* b)
    {
        // The apk set follows the same allocate, set, get and free sequence as dad, typed for a
        // Form.
        IntPtr gch = (IntPtr)System.Runtime.InteropServices.GCHandle.Alloc(null);
        *(void**)((nint)b + 0) = gch.ToPointer();
        return b;
    }
    [System.Diagnostics.DebuggerStepThrough]
    internal static unsafe void dcw(apk* b)
    {
        IntPtr gch = new IntPtr(*((void**)((nint)b + 0)));
        System.Runtime.InteropServices.GCHandle gchand = (System.Runtime.InteropServices.GCHandle)gch;
        gchand.Free();
        *(void**)((nint)b + 0) = null;
    }
    [System.Diagnostics.DebuggerStepThrough]
    internal static unsafe apk* dcx(apk* b, Form t)
    {
        IntPtr gch = new IntPtr(*((void**)((nint)b + 0)));
        System.Runtime.InteropServices.GCHandle gchand = (System.Runtime.InteropServices.GCHandle)gch;
        gchand.Target = t;
        return b;
    }
    internal static unsafe Form dcy(apk* b)
    {
        IntPtr gch = new IntPtr(*((void**)((nint)b + 0)));
        System.Runtime.InteropServices.GCHandle gchand = (System.Runtime.InteropServices.GCHandle)gch;
        return (Form)(gchand.Target);
    }
    /// <summary>
    /// dcy and dcz return the same Form in the same way.
    /// </summary>
    internal static unsafe Form dcz(apk* b)
    {
        IntPtr gch = new IntPtr(*((void**)((nint)b + 0)));
        System.Runtime.InteropServices.GCHandle gchand = (System.Runtime.InteropServices.GCHandle)gch;
        return (Form)(gchand.Target);
    }
    internal static unsafe CAnalysisSettingsGUI.delegate_proxy_type ddc(msclr.delegate_map.@internal.apl* b, CAnalysisSettingsGUI* pNativeTarget)
    {
        IntPtr gch = new IntPtr(*(int*)((nint)b + 4));

        System.Runtime.InteropServices.GCHandle gchand = (System.Runtime.InteropServices.GCHandle)(gch);

        // The proxy is created lazily: only the first call, while the handle's target is empty,
        // builds it around pNativeTarget. Later calls return that same proxy even if they pass a
        // different pNativeTarget.
        if (gchand.Target == null)
        {
            CAnalysisSettingsGUI.delegate_proxy_type h;

            h = new CAnalysisSettingsGUI.delegate_proxy_type(pNativeTarget);

            gch = new IntPtr(*((void**)((nint)b + 4)));

            System.Runtime.InteropServices.GCHandle t = (System.Runtime.InteropServices.GCHandle)(gch);

            t.Target = h;
        }

        gch = new IntPtr(*(int*)((nint)b + 4));

        gchand = (System.Runtime.InteropServices.GCHandle)(gch);

        return (CAnalysisSettingsGUI.delegate_proxy_type)(gchand.Target);
    }

    [System.Diagnostics.DebuggerStepThrough]
    internal static unsafe apm* ddf(apm* b)
    {
        // The apm set follows the same handle sequence, typed for the analysis settings delegate
        // proxy.
        IntPtr gch = (IntPtr)System.Runtime.InteropServices.GCHandle.Alloc(null);
        *(void**)((nint)b + 0) = gch.ToPointer();
        return b;
    }
    [System.Diagnostics.DebuggerStepThrough]
    internal static unsafe void ddg(apm* b)
    {
        IntPtr gch = new IntPtr(*((void**)((nint)b + 0)));
        System.Runtime.InteropServices.GCHandle gchand = (System.Runtime.InteropServices.GCHandle)gch;
        gchand.Free();
        *(void**)((nint)b + 0) = null;
    }
    [System.Diagnostics.DebuggerStepThrough]
    internal static unsafe apm* ddh(apm* b, CAnalysisSettingsGUI.delegate_proxy_type t)
    {
        IntPtr gch = new IntPtr(*((void**)((nint)b + 0)));
        System.Runtime.InteropServices.GCHandle gchand = (System.Runtime.InteropServices.GCHandle)gch;
        gchand.Target = t;
        return b;
    }
    internal static unsafe CAnalysisSettingsGUI.delegate_proxy_type ddi(apm* b)
    {
        IntPtr gch = new IntPtr(*((void**)((nint)b + 0)));
        System.Runtime.InteropServices.GCHandle gchand = (System.Runtime.InteropServices.GCHandle)gch;
        return (CAnalysisSettingsGUI.delegate_proxy_type)(gchand.Target);
    }
    /// <summary>
    /// ddi and ddj return the same proxy in the same way.
    /// </summary>
    internal static unsafe CAnalysisSettingsGUI.delegate_proxy_type ddj(apm* b)
    {
        IntPtr gch = new IntPtr(*((void**)((nint)b + 0)));
        System.Runtime.InteropServices.GCHandle gchand = (System.Runtime.InteropServices.GCHandle)gch;
        return (CAnalysisSettingsGUI.delegate_proxy_type)(gchand.Target);
    }

    internal static void ddk()
    {
        bqn = GUID_NULL;
    }

    internal static void ddl()
    {
        bqg = GUID_NULL;
    }

    internal static unsafe void des()
    {
        _atexit_m(&det);
    }

    internal static unsafe void ProcessManagerFunc(int CmdId, int SubCmdId, int* Ierror)
    {
        // -3 calls dfv(false) and -1 calls dfv(true); 0 either starts the command or aborts it.
        switch (SubCmdId)
        {
            case -3:

                dfv(false);

                break;

            case 0:

                // Because of short-circuiting, dft is not called when dfu returns false. The
                // command continues only when both return true.
                if (!dfu() || dft() == false)
                {
                    AbortCommand(/*bInput*/true, 0);
                }
                else
                {
                    SetSubCommandPromptId(1, 0, 24827);
                }
                break;

            case -1:

                dfv(true);

                break;
        }
    }

    internal static void dfw()
    {
        bqn = GUID_NULL;
    }

    internal static void dfx()
    {
        bqg = GUID_NULL;
    }

    internal static unsafe int InlineIsEqualGUID(_GUID* rguid1, _GUID* rguid2)
    {
        // Compares the GUIDs as four 32-bit words, stopping at the first word that differs;
        // returns 1 when they are equal and 0 otherwise.
        return (((*(int*)((nint)rguid1 + 0)) == (*(int*)((nint)rguid2 + 0))) && ((*(int*)((nint)rguid1 + 4)) == (*(int*)((nint)rguid2 + 4))) && ((*(int*)((nint)rguid1 + 8)) == (*(int*)((nint)rguid2 + 8))) && ((*(int*)((nint)rguid1 + 12)) == (*(int*)((nint)rguid2 + 12)))) ? 1 : 0;
    }

    internal static unsafe int IsEqualGUID(_GUID* rguid1, _GUID* rguid2)
    {
        byte* pb1 = (byte*)rguid1;
        byte* pb2 = (byte*)rguid2;

        // Compares all 16 bytes one at a time and gives the same 1 or 0 result as
        // InlineIsEqualGUID.
        for (int count = 0; count < 16; count++)
        {
            if (pb1[count] != pb2[count])
                return 0;
        }

        return 1;
    }

    internal static unsafe int ocslen(char* x)
    {
        // lstrlenW counts UTF-16 characters up to the terminator, which is not counted.
        return lstrlenW(x);
    }

    internal static unsafe int dfy(ATL.CComCriticalSection* b)
    {
        // The cast works because an ATL CComCriticalSection begins with its CRITICAL_SECTION. Both
        // dfy and dfz return 0 in every case.
        EnterCriticalSection((_RTL_CRITICAL_SECTION*)(b));
        return 0;
    }

    internal static unsafe int dfz(ATL.CComCriticalSection* b)
    {
        LeaveCriticalSection((_RTL_CRITICAL_SECTION*)(b));
        return 0;
    }

    internal static unsafe HINSTANCE__* dga(ATL.CAtlBaseModule* b)
    {
        // Returns the module instance handle stored at offset 4.
        return *(HINSTANCE__**)((nint)b + 4);
    }

    internal static unsafe ATL.CComBSTR* cch(ATL.CComBSTR* b)
    {
        *(ATL.CComBSTR**)((nint)b + 0) = null;
        return b;
    }

    internal static unsafe char* dgc(ATL.CComBSTR* b)
    {
        return *(char**)((nint)b + 0);
    }

    internal static unsafe char** dgd(ATL.CComBSTR* b)
    {
        // Returns the address of the string slot so a callee can write a new string into it, as
        // with an out parameter.
        return ((char**)b);
    }
    internal static unsafe void dge(ATL.CComBSTR* b, char* src)
    {
        // Attaches src: the old string is freed unless it is the same pointer, and the slot then
        // takes ownership of src. Attaching the string already held frees nothing, so that string
        // is never freed while still in use.
        ushort* p = *(ushort**)((nint)b + 0);

        if (p != ((ushort*)src))
        {
            SysFreeString((p));
            *(ushort**)((nint)b + 0) = (ushort*)src;
        }
    }
    internal static unsafe char* dgf(ATL.CComBSTR* b)
    {
        // Detaches the string: the slot is cleared, so the caller now owns the returned string and
        // must free it.
        char* z = *(char**)((nint)b + 0);

        *(char**)((nint)b + 0) = null;

        return z;
    }

    internal static unsafe ATL.CComVariant* cxf(ATL.CComVariant* b, int nSrc)
    {
        // VariantClear runs only when the type is not already VT_I4 (3), so a value the variant
        // owns, such as a string, is released before the tag and the int at offset 8 are
        // overwritten.
        if (*(short*)((nint)b + 0) != 3)
        {
            VariantClear((tagVARIANT*)(b));
            *(short*)((nint)b + 0) = 3;
        }
        *(int*)((nint)b + 8) = nSrc;
        return b;
    }
    internal static unsafe void dhm()
    {
        _atexit_m(&dhn);
    }

    internal static unsafe int dhx(ATL.CComTypeInfoHolder* b, uint lcid)
    {
        int hr = 0;
        // dhw runs only when either field, at offset 12 or offset 20, is zero; otherwise the
        // method returns 0 without doing any work.
        if (*(int*)((nint)b + 12) == 0 || *(int*)((nint)b + 20) == 0)
        {
            hr = dhw(b, lcid);
        }
        return hr;
    }

    internal static unsafe int did(ATL._IDispEvent* b, IUnknown* pUnk, _GUID* piid)
    {
        // The connection cookie is kept at offset 40.
        ATL._IDispEvent* _iid = ((ATL._IDispEvent*)(((byte*)b) + 40));

        // The cookie slot must still hold the value die writes after disconnecting; any other
        // value raises E_FAIL before connecting.
        if (*(int*)((nint)_iid + 0) != unchecked((int)0xFEFEFEFE))
        {
            ccc(unchecked((int)0x80004005));
        }
        // dhp is given the address of the cookie slot so it can store the new cookie there.
        return dhp(pUnk, (IUnknown*)b, piid, ((uint*)(_iid)));
    }
    internal static unsafe int die(ATL._IDispEvent* b, IUnknown* pUnk, _GUID* piid)
    {
        int hr;

        hr = dhs(pUnk, piid, *(uint*)((nint)b + 40));

        *(int*)((nint)b + 40) = unchecked((int)0xFEFEFEFE);

        return hr;
    }
    internal static unsafe _variant_t* cfz(_variant_t* b, int iSrc)
    {
        *(short*)b = 22;
        *(int*)((nint)b + 8) = iSrc;
        return b;
    }
    internal static unsafe _variant_t* dij(_variant_t* b, _variant_t* varSrc)
    {
        int hr = VariantCopy((tagVARIANT*)(b), (tagVARIANT*)(varSrc));
        // A failing HRESULT from VariantCopy (any negative value) is raised through
        // _com_issue_error.
        if (hr < 0)
        {
            _com_issue_error(hr);
        }
        return b;
    }

    internal static unsafe uint dim(CEspritDoc* b, CEleTypeNumber* EleTypeNumber, bool All)
    {
        // Passes the object embedded at offset 168 of the document on to dyl.
        return dyl((CGeo*)(((byte*)b) + 168), EleTypeNumber, All);
    }

    internal static unsafe void div()
    {
        _atexit_m(&diw);
    }

    internal static unsafe bool dja()
    {
        // Returns false when there is no current input; otherwise it returns true only when the
        // command id at offset 60 is one of the two listed values.
        if (pCurrentInput != null)
        {
            int CommandId = *(int*)((nint)pCurrentInput + 60);

            if (CommandId == 3557 || CommandId == 3547)
            {
                return true;
            }
        }
        return false;
    }

    internal static unsafe bool djk(CTechEditor* b)
    {
        // Reads the handle from offset 0 as a 32-bit value. The target is asked IsCustomEditor,
        // and an unset target throws here.
        IntPtr gch = new IntPtr(*(int*)((nint)b + 0));
        System.Runtime.InteropServices.GCHandle gchand = (System.Runtime.InteropServices.GCHandle)gch;
        {
            TechEditorEventHandler t = (TechEditorEventHandler)(gchand.Target);

            return t.IsCustomEditor();
        }
    }

    internal static unsafe void TerminateTechnologyInTab(bool bAborted)
    {
        // bvc counts nested entries, so djd runs only for the outermost call, when bvc reaches 1.
        // A re-entrant call skips djd and leaves the teardown below to the outermost call.
        ++bvc;

        if (bwi != null && bvc == 1)
        {
            djd(bwi, /*bAborted*/bAborted);
        }

        --bvc;

        // The counter is lowered before the editor is deleted, and only the outermost call,
        // when bvc is back at 0, deletes it.
        if (bwi != null && bvc == 0)
        {
            // pThis keeps the pointer so delete frees the object djc just cleaned up; bwi is then
            // nulled so a later call skips the teardown.
            CTechEditor* pThis = bwi;

            djc(bwi);

            delete(pThis);

            bwi = null;
        }
    }

    internal static unsafe void* djm(CTechEditor* b, uint e)
    {
        // Same pattern as czs: cleanup always runs, and the storage is freed only when bit 0 of e
        // is set.
        djc(b);
        if ((e & 1) != 0)
        {
            delete(b);
        }
        return b;
    }

    internal static void ContinueTechnologyInTab()
    {
        {
            {
                // Queues command 3769 instead of running it directly.
                PushCommand(3769, 2, false, false);

                return;
            }
        }
    }

    internal static unsafe IDispatch* djo(ATL.fu* b)
    {
        return *(IDispatch**)((nint)b + 0);
    }

    internal static unsafe ATL.cq* chm(ATL.cq* b)
    {
        *(ATL.cq**)((nint)b + 0) = null;
        return b;
    }
    internal static unsafe IUnknown* djp(ATL.fw* b)
    {
        return *(IUnknown**)((nint)b + 0);
    }

    internal static unsafe IUnknown** djq(ATL.fw* b)
    {
        return ((IUnknown**)b);
    }

    internal static unsafe bool djr(ATL.fw* b, IUnknown* pT)
    {
        // Compares pointer identity only; the interfaces are not queried.
        return (*(IUnknown**)((nint)b + 0) == pT) ? true : false;
    }

    internal static unsafe ATL.dx* djs(ATL.dx* b)
    {
        *(ATL.dx**)((nint)b + 0) = null;
        return b;
    }

    internal static unsafe IConnectionPointContainer** dju(ATL.gw* b)
    {
        return ((IConnectionPointContainer**)b);
    }
    internal static unsafe ATL.gx* djv(ATL.gw* b)
    {
        return *(ATL.gx**)((nint)b + 0);
    }

    internal static unsafe ATL.dy* djw(ATL.dy* b)
    {
        *(ATL.dy**)((nint)b + 0) = null;
        return b;
    }
    internal static unsafe IConnectionPoint** djy(ATL.gy* b)
    {
        return ((IConnectionPoint**)b);
    }
    internal static unsafe ATL.gz* djz(ATL.gy* b)
    {
        return *(ATL.gz**)((nint)b + 0);
    }

    internal static unsafe ATL.dz* chp(ATL.dz* b)
    {
        *(ATL.dz**)((nint)b + 0) = null;
        return b;
    }
    internal static unsafe ITypeInfo* dka(ATL.ha* b)
    {
        return *(ITypeInfo**)((nint)b + 0);
    }
    internal static unsafe ITypeInfo** dkb(ATL.ha* b)
    {
        return ((ITypeInfo**)b);
    }
    internal static unsafe ATL.hb* dkc(ATL.ha* b)
    {
        return *(ATL.hb**)((nint)b + 0);
    }
    internal static unsafe ITypeInfo* dkd(ATL.ha* b)
    {
        // Detaches the type info: the slot is cleared and the caller takes over the reference.
        ITypeInfo* pt = *(ITypeInfo**)((nint)b + 0);

        *(ATL.ha**)((nint)b + 0) = null;

        return pt;
    }
    internal static unsafe ATL.eb* dke(ATL.eb* b)
    {
        *(ATL.eb**)((nint)b + 0) = null;
        return b;
    }
    internal static unsafe ITypeInfo2** dkg(ATL.hd* b)
    {
        return ((ITypeInfo2**)b);
    }
    internal static unsafe ju* dau(ju* b)
    {
        *(ju**)((nint)b + 0) = null;
        return b;
    }
    internal static unsafe ju* dau(ju* b, int @null)
    {
        *(ju**)((nint)b + 0) = null;

        if (@null != 0)
        {
            _com_issue_error(unchecked((int)0x80004003));
        }
        return b;
    }

    internal static unsafe IUnknown* dkl(ju* b)
    {
        return *(IUnknown**)((nint)b + 0);
    }

    internal static unsafe bool dkn(ju* b)
    {
        return (*(IUnknown**)((nint)b + 0) != null) ? true : false;
    }
    /// <summary>
    /// dko, dkq, dlb, dls, dlu and dlx all raise E_POINTER rather than return a null interface.
    /// </summary>
    internal static unsafe Esprit.IDualDocument* dko(afz* b)
    {
        Esprit.IDualDocument* lv = *(Esprit.IDualDocument**)((nint)b + 0);
        if (lv == null)
        {
            _com_issue_error(unchecked((int)0x80004003));
        }
        return lv;
    }
    internal static unsafe Esprit.IDualApplication* dkq(agb* b)
    {
        Esprit.IDualApplication* lv = *(Esprit.IDualApplication**)((nint)b + 0);
        if (lv == null)
        {
            _com_issue_error(unchecked((int)0x80004003));
        }
        return lv;
    }

    [System.Diagnostics.DebuggerStepThrough]
    internal static unsafe auc* dkr(auc* b)
    {
        IntPtr gch = (IntPtr)System.Runtime.InteropServices.GCHandle.Alloc(null);
        *(void**)((nint)b + 0) = gch.ToPointer();
        return b;
    }

    [System.Diagnostics.DebuggerStepThrough]
    internal static unsafe void dks(auc* b)
    {
        IntPtr gch = new IntPtr(*((void**)((nint)b + 0)));
        System.Runtime.InteropServices.GCHandle gchand = (System.Runtime.InteropServices.GCHandle)gch;
        gchand.Free();
        *(void**)((nint)b + 0) = null;
    }
    [System.Diagnostics.DebuggerStepThrough]
    internal static unsafe auc* dkt(auc* b, TechEditorEventHandler t)
    {
        IntPtr gch = new IntPtr(*((void**)((nint)b + 0)));
        System.Runtime.InteropServices.GCHandle gchand = (System.Runtime.InteropServices.GCHandle)gch;
        gchand.Target = t;
        return b;
    }
    internal static unsafe TechEditorEventHandler dku(auc* b)
    {
        IntPtr gch = new IntPtr(*((void**)((nint)b + 0)));
        System.Runtime.InteropServices.GCHandle gchand = (System.Runtime.InteropServices.GCHandle)gch;
        return (TechEditorEventHandler)(gchand.Target);
    }
    internal static unsafe TechEditorEventHandler dkv(auc* b)
    {
        IntPtr gch = new IntPtr(*((void**)((nint)b + 0)));
        System.Runtime.InteropServices.GCHandle gchand = (System.Runtime.InteropServices.GCHandle)gch;
        return (TechEditorEventHandler)(gchand.Target);
    }
    internal static unsafe aub* dkw(aub* b)
    {
        *(aub**)((nint)b + 0) = null;
        return b;
    }
    internal static unsafe aub* dkw(aub* b, int @null)
    {
        *(aub**)((nint)b + 0) = null;

        if (@null != 0)
        {
            _com_issue_error(unchecked((int)0x80004003));
        }
        return b;
    }
    internal static unsafe ValvaFen.ITechnology* dkz(aub* b)
    {
        return *(ValvaFen.ITechnology**)((nint)b + 0);
    }
    internal static unsafe ValvaFen.ITechnology* dlb(aub* b)
    {
        ValvaFen.ITechnology* lv = *(ValvaFen.ITechnology**)((nint)b + 0);
        if (lv == null)
        {
            _com_issue_error(unchecked((int)0x80004003));
        }
        return lv;
    }
    internal static unsafe bool dlc(aub* b)
    {
        return (*(ValvaFen.ITechnology**)((nint)b + 0) != null) ? true : false;
    }
    internal static unsafe bool dld(aub* b, int @null)
    {
        // Raises E_POINTER for a nonzero @null before checking the pointer; dmj is the same check
        // with the result inverted.
        if (@null != 0)
        {
            _com_issue_error(unchecked((int)0x80004003));
        }

        return (*(ValvaFen.ITechnology**)((nint)b + 0) != null) ? true : false;
    }
    internal static unsafe int dlg(ATL.aue* b, uint* pctinfo)
    {
        // Returns E_POINTER for a null out pointer; otherwise it reports one type info and returns
        // S_OK.
        if (pctinfo == null)
        {
            return unchecked((int)0x80004003);
        }
        else
        {
            *(uint*)pctinfo = 1;
            return 0;
        }
    }
    internal static unsafe uint dlk(ATL.auf* b)
    {
        // dlk and dll return 1 whatever the number of calls, so no reference count is tracked.
        return 1;
    }

    internal static unsafe uint dll(ATL.auf* b)
    {
        return 1;
    }
    internal static unsafe aui* dlp(aui* b)
    {
        *(aui**)((nint)b + 0) = null;
        return b;
    }

    internal static unsafe ValvaFen.IParameter* dls(aui* b)
    {
        ValvaFen.IParameter* lv = *(ValvaFen.IParameter**)((nint)b + 0);

        if (lv == null)
            _com_issue_error(unchecked((int)0x80004003));

        return lv;
    }
    internal static unsafe ValvaFen.ITechnologyUtility* dlu(auj* b)
    {
        ValvaFen.ITechnologyUtility* lv = *(ValvaFen.ITechnologyUtility**)((nint)b + 0);
        if (lv == null)
        {
            _com_issue_error(unchecked((int)0x80004003));
        }
        return lv;
    }
    internal static unsafe bool dlv(auj* b)
    {
        return (*(ValvaFen.ITechnologyUtility**)((nint)b + 0) != null) ? true : false;
    }
    internal static unsafe ValvaFen.IFireEvent* dlx(auk* b)
    {
        ValvaFen.IFireEvent* lv = *(ValvaFen.IFireEvent**)((nint)b + 0);
        if (lv == null)
        {
            _com_issue_error(unchecked((int)0x80004003));
        }
        return lv;
    }
    internal static unsafe ATL.fw* ciw(ATL.fw* b)
    {
        *(ATL.fw**)((nint)b + 0) = null;
        return b;
    }
    internal static unsafe ATL.gw* dma(ATL.gw* b)
    {
        *(ATL.gw**)((nint)b + 0) = null;
        return b;
    }
    internal static unsafe ATL.gy* dmb(ATL.gy* b)
    {
        *(ATL.gy**)((nint)b + 0) = null;
        return b;
    }
    internal static unsafe ATL.ha* ciz(ATL.ha* b)
    {
        *(ATL.ha**)((nint)b + 0) = null;
        return b;
    }

    internal static unsafe ATL.hd* dmc(ATL.hd* b)
    {
        *(ATL.hd**)((nint)b + 0) = null;
        return b;
    }
    internal static unsafe bool dmj(aub* b, int @null)
    {
        if (@null != 0)
        {
            _com_issue_error(unchecked((int)0x80004003));
        }

        return (*(ValvaFen.ITechnology**)((nint)b + 0) == null) ? true : false;
    }

    internal static unsafe ATL.ako* dmt(ATL.hd* b)
    {
        return *(ATL.ako**)((nint)b + 0);
    }
    internal static unsafe bool dmu(ATL.hd* b, ITypeInfo2* pT)
    {
        // dmu is the negation of dmz: true when the stored pointer is not pT.
        return (*(ATL.ako**)((nint)b + 0) != pT) ? true : false;
    }
    internal static unsafe ushort dmv(ATL.aue* b, ITypeInfo* pTI, uint hrt)
    {
        // Ignores b and forwards to dif.
        return dif(pTI, hrt);
    }

    internal static unsafe bool dmz(ATL.hd* b, ITypeInfo2* pT)
    {
        return (*(ATL.ako**)((nint)b + 0) == pT) ? true : false;
    }
    internal static unsafe ATL.mq* dna(ATL.mq* b, ATL.CComCriticalSection* cs, bool bInitialLock)
    {
        *(ATL.CComCriticalSection**)((nint)b + 0) = cs;
        *(sbyte*)((nint)b + 4) = 0;
        if (bInitialLock)
        {
            EnterCriticalSection((_RTL_CRITICAL_SECTION*)(cs));
            *(sbyte*)((nint)b + 4) = 1;
        }
        return b;
    }
    internal static unsafe void dnb(ATL.mq* b)
    {
        // The lock is left only if the flag is set, and the flag is then cleared. A second dnb
        // call does nothing, so each enter is matched by one leave.
        if (*(sbyte*)((nint)b + 4) != 0)
        {
            LeaveCriticalSection((_RTL_CRITICAL_SECTION*)*(ATL.CComCriticalSection**)((nint)b + 0));
            *(sbyte*)((nint)b + 4) = 0;
        }
    }
}
