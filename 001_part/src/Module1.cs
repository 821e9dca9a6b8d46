/*
 * Provides low-level pointer helpers for a native-style program. They fill, copy, backward-copy,
 * construct and destroy elements of int, FaceInfo and PropertyData arrays, and give access to
 * COM-style wrapper objects, date and time-span values, BSTR holders and VARIANTs. Range helpers
 * take half-open [first, last) pointer pairs. They either loop element by element through calls
 * such as dxs, dxr or CopyPropertyData, or move ints as one memmove_s block. The tag-returning
 * overloads carry no data and only select which overload of a copy or fill routine a caller
 * reaches. The date, span, BSTR and variant helpers read and write fields at fixed byte offsets,
 * so each must match the layout the rest of the program gives those structures.
 */
using System;
using System.Runtime.InteropServices;

internal partial class Module1
{
    /// <summary>
    /// Writes *value into count consecutive ints starting at first; a count of zero writes nothing,
    /// and the allocator argument is never read.
    /// </summary>
    internal static unsafe void FillIntsN(int* first, uint count, int* value, std.lr* allocator)
    {
        for (uint remaining = count; remaining > 0u; remaining--)
        {
            *first = *value;
            first++;
        }
    }

    /// <summary>
    /// Calls dxr on each FaceInfo from first up to, but not including, last, in ascending order; an
    /// empty range (first == last) does nothing, and the allocator is not used.
    /// </summary>
    internal static unsafe void DestroyFaceInfoRange(FaceInfo* first, FaceInfo* last, std.ln* allocator)
    {
        while (first != last)
        {
            dxr(first);
            first++;
        }
    }

    /// <summary>
    /// Calls dxs(element, value) for every slot in [first, last), so each slot is built from the
    /// same source value.
    /// </summary>
    internal static unsafe void FillFaceInfoRange(FaceInfo* first, FaceInfo* last, FaceInfo* value)
    {
        while (first != last)
        {
            dxs(first, value);
            first++;
        }
    }

    /// <summary>
    /// Copies [first, last) so its last element lands just before destination, walking from the end
    /// toward the start. That order keeps the copy correct when the target overlaps the source at a
    /// higher address. Returns the new start of the block: three elements with destination at d
    /// return d - 3.
    /// </summary>
    internal static unsafe FaceInfo* CopyFaceInfoBackward(FaceInfo* first, FaceInfo* last, FaceInfo* destination)
    {
        while (last != first)
        {
            last--;
            destination--;
            dxs(destination, last);
        }
        return destination;
    }

    /// <summary>
    /// Does nothing: int elements hold nothing to release, so the range is left as is.
    /// </summary>
    internal static unsafe void DestroyIntRange(int* first, int* last, std.lr* allocator)
    {
    }

    /// <summary>
    /// Moves all ints of [first, last) to destination in one memmove_s call, which tolerates
    /// overlap, and returns one past the last int written. For five ints, byteCount is 20 and the
    /// result is destination + 5. The first parameter is never read.
    /// </summary>
    internal static unsafe int* CopyIntRange(std.fr* unused, int* first, int* last, int* destination)
    {
        uint count = (uint)(last - first);
        uint byteCount = count * 4u;
        // On an empty range no copy is made and destination itself is returned.
        if (count > 0u)
        {
            memmove_s((void*)destination, byteCount, (void*)first, byteCount);
        }
        return destination + count;
    }

    /// <summary>
    /// Assigns *value to every int in [first, last); nothing happens when first equals last.
    /// </summary>
    internal static unsafe void FillIntRange(int* first, int* last, int* value)
    {
        while (first != last)
        {
            *first = *value;
            first++;
        }
    }

    /// <summary>
    /// Computes the target start as destinationEnd - count, moves the whole block there in one
    /// memmove_s call and returns that start. For last - first = 4, 16 bytes go to destinationEnd -
    /// 4, which is also the result.
    /// </summary>
    internal static unsafe int* CopyIntRangeBackward(int* first, int* last, int* destinationEnd)
    {
        int count = (int)(last - first);
        int byteCount = count * 4;
        int* destination = destinationEnd - count;
        if (count > 0)
        {
            memmove_s((void*)destination, (uint)byteCount, (void*)first, (uint)byteCount);
        }
        return destination;
    }

    /// <summary>
    /// Forwards to cnp, passing a default _Nonscalar_ptr_iterator_tag to select that overload.
    /// </summary>
    internal static unsafe void DestroyPropertyDataRange(PropertyData* first, PropertyData* last, std.lu* allocator)
    {
        cnp(first, last, allocator, default(std._Nonscalar_ptr_iterator_tag));
    }

    internal static unsafe void FillPropertyDataRange(PropertyData* first, PropertyData* last, PropertyData* value)
    {
        // Forwards directly with no extra checks.
        FillPropertyDataRangeUnchecked(first, last, value);
    }

    /// <summary>
    /// Returns the caller's tag pointer unchanged; the FaceInfo** arguments only serve to pick this
    /// overload.
    /// </summary>
    internal static unsafe std.random_access_iterator_tag* GetIteratorCategory(std.random_access_iterator_tag* category, FaceInfo** first, FaceInfo** last)
    {
        return category;
    }

    /// <summary>
    /// Returns a default tag whose type, not value, is what matters; FaceInfo pointers are classed
    /// as non-scalar.
    /// </summary>
    internal static unsafe std._Nonscalar_ptr_iterator_tag GetPointerCategory(FaceInfo** first, FaceInfo** last)
    {
        return default(std._Nonscalar_ptr_iterator_tag);
    }

    /// <summary>
    /// Forward element-by-element copy through dxs; none of the three tag parameters is read.
    /// Returns destination advanced by last - first elements.
    /// </summary>
    internal static unsafe FaceInfo* CopyFaceInfoRange(FaceInfo* first, FaceInfo* last, FaceInfo* destination, std.random_access_iterator_tag iteratorCategory, std._Nonscalar_ptr_iterator_tag pointerCategory, std._Range_checked_iterator_tag rangeChecked)
    {
        while (first != last)
        {
            dxs(destination, first);
            destination++;
            first++;
        }
        return destination;
    }

    /// <summary>
    /// Ints get the scalar tag, while FaceInfo and PropertyData pointers get the non-scalar one.
    /// </summary>
    internal static unsafe std._Scalar_ptr_iterator_tag GetPointerCategory(int** first, int** last)
    {
        return default(std._Scalar_ptr_iterator_tag);
    }

    /// <summary>
    /// Same fill loop as the shorter overload; the tag parameters and allocator are ignored.
    /// </summary>
    internal static unsafe void FillIntsN(int* first, uint count, int* value, std.lr* allocator, std._Scalar_ptr_iterator_tag pointerCategory, std._Range_checked_iterator_tag rangeChecked)
    {
        for (uint remaining = count; remaining > 0u; remaining--)
        {
            *first = *value;
            first++;
        }
    }

    /// <summary>
    /// Returns the supplied tag pointer unchanged; only the PropertyData** parameter types matter.
    /// </summary>
    internal static unsafe std.random_access_iterator_tag* GetIteratorCategory(std.random_access_iterator_tag* category, PropertyData** first, PropertyData** last)
    {
        return category;
    }

    /// <summary>
    /// PropertyData pointers are classed as non-scalar, like FaceInfo.
    /// </summary>
    internal static unsafe std._Nonscalar_ptr_iterator_tag GetPointerCategory(PropertyData** first, PropertyData** last)
    {
        return default(std._Nonscalar_ptr_iterator_tag);
    }

    /// <summary>
    /// Copies PropertyData forward with CopyPropertyData, one element at a time, and returns the
    /// end of the written range.
    /// </summary>
    internal static unsafe PropertyData* CopyPropertyDataRange(PropertyData* first, PropertyData* last, PropertyData* destination, std.random_access_iterator_tag iteratorCategory, std._Nonscalar_ptr_iterator_tag pointerCategory, std._Range_checked_iterator_tag rangeChecked)
    {
        while (first != last)
        {
            CopyPropertyData(destination, first);
            destination++;
            first++;
        }
        return destination;
    }

    /// <summary>
    /// Same dxr loop as the two-argument-plus-allocator overload; the tag parameter is unused.
    /// </summary>
    internal static unsafe void DestroyFaceInfoRange(FaceInfo* first, FaceInfo* last, std.ln* allocator, std._Nonscalar_ptr_iterator_tag pointerCategory)
    {
        while (first != last)
        {
            dxr(first);
            first++;
        }
    }

    /// <summary>
    /// Identical to FillFaceInfoRange: dxs from value into every slot of [first, last).
    /// </summary>
    internal static unsafe void FillFaceInfoRangeUnchecked(FaceInfo* first, FaceInfo* last, FaceInfo* value)
    {
        while (first != last)
        {
            dxs(first, value);
            first++;
        }
    }

    /// <summary>
    /// Returns a default move tag; the iterator argument is not read.
    /// </summary>
    internal static unsafe std._Undefined_move_tag GetMoveCategory(FaceInfo** iterator)
    {
        return default(std._Undefined_move_tag);
    }

    /// <summary>
    /// Backward dxs copy like the shorter overload, with all tag parameters ignored; returns
    /// destination minus the element count.
    /// </summary>
    internal static unsafe FaceInfo* CopyFaceInfoBackward(FaceInfo* first, FaceInfo* last, FaceInfo* destination, std.random_access_iterator_tag destinationCategory, std._Undefined_move_tag moveCategory, std._Range_checked_iterator_tag rangeChecked)
    {
        while (last != first)
        {
            last--;
            destination--;
            dxs(destination, last);
        }
        return destination;
    }

    /// <summary>
    /// Does nothing, since int elements need no teardown.
    /// </summary>
    internal static unsafe void DestroyIntRange(int* first, int* last, std.lr* allocator, std._Scalar_ptr_iterator_tag pointerCategory)
    {
    }

    /// <summary>
    /// Block-copies ints into destination with memmove_s and returns destination + count; the
    /// allocator is unused.
    /// </summary>
    internal static unsafe int* UninitializedCopyInts(int* first, int* last, int* destination, std.lr* allocator)
    {
        uint count = (uint)(last - first);
        uint byteCount = count * 4u;
        if (count > 0u)
        {
            memmove_s((void*)destination, byteCount, (void*)first, byteCount);
        }
        return destination + count;
    }

    /// <summary>
    /// Same int fill as FillIntRange.
    /// </summary>
    internal static unsafe void FillIntRangeUnchecked(int* first, int* last, int* value)
    {
        while (first != last)
        {
            *first = *value;
            first++;
        }
    }

    /// <summary>
    /// Returns the caller's tag pointer unchanged.
    /// </summary>
    internal static unsafe std.random_access_iterator_tag* GetIteratorCategory(std.random_access_iterator_tag* category, int** first, int** last)
    {
        return category;
    }

    /// <summary>
    /// Returns a default move tag for int pointers.
    /// </summary>
    internal static unsafe std._Undefined_move_tag GetMoveCategory(int** iterator)
    {
        return default(std._Undefined_move_tag);
    }

    /// <summary>
    /// Same backward block move as the three-argument overload; the result is destinationEnd -
    /// (last - first).
    /// </summary>
    internal static unsafe int* CopyIntRangeBackward(int* first, int* last, int* destinationEnd, std.random_access_iterator_tag destinationCategory, std._Undefined_move_tag moveCategory, std._Range_checked_iterator_tag rangeChecked)
    {
        int count = (int)(last - first);
        int byteCount = count * 4;
        int* destination = destinationEnd - count;
        if (count > 0)
        {
            memmove_s((void*)destination, (uint)byteCount, (void*)first, (uint)byteCount);
        }
        return destination;
    }

    /// <summary>
    /// Copies *value into every PropertyData slot of [first, last) through CopyPropertyData.
    /// </summary>
    internal static unsafe void FillPropertyDataRangeUnchecked(PropertyData* first, PropertyData* last, PropertyData* value)
    {
        while (first != last)
        {
            CopyPropertyData(first, value);
            first++;
        }
    }

    /// <summary>
    /// Returns a default move tag for PropertyData pointers.
    /// </summary>
    internal static unsafe std._Undefined_move_tag GetMoveCategory(PropertyData** iterator)
    {
        return default(std._Undefined_move_tag);
    }

    /// <summary>
    /// Copies one PropertyData. The fields at byte offsets 0, 4 and 8 each go through dxc, and the
    /// int at offset 12 is copied as raw bits. Returns destination so calls can be chained.
    /// </summary>
    internal static unsafe PropertyData* CopyPropertyData(PropertyData* destination, PropertyData* source)
    {
        dxc((ATL.cv*)destination, (ATL.cv*)source);
        dxc((ATL.cv*)((byte*)destination + 4), (ATL.cv*)((byte*)source + 4));
        dxc((ATL.cv*)((byte*)destination + 8), (ATL.cv*)((byte*)source + 8));
        *(int*)((byte*)destination + 12) = *(int*)((byte*)source + 12);
        return destination;
    }

    /// <summary>
    /// Calls _com_issue_error with a fixed HRESULT when nullValue is nonzero; otherwise reports
    /// whether the pointer stored at the start of the object is non-null.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool IsNotNull(fs* pointer, int nullValue)
    {
        if (nullValue != 0)
        {
            _com_issue_error(-2147467261);
        }
        return *(void**)pointer != null;
    }

    /// <summary>
    /// Builds a FaceInfo at location from value through dxj, skipping the call when location is
    /// null. The constructed flag is set only after dxj returns, so the finally block deletes
    /// location only when dxj throws, and the exception still propagates.
    /// </summary>
    internal static unsafe void ConstructFaceInfo(std.ln* allocator, FaceInfo* location, FaceInfo* value)
    {
        bool constructed = false;
        try
        {
            if (location != null)
            {
                dxj(location, value);
            }
            constructed = true;
        }
        finally
        {
            if (!constructed)
            {
                delete((void*)location, (void*)location);
            }
        }
    }

    /// <summary>
    /// Calls dxr on the single element; the allocator is not used.
    /// </summary>
    internal static unsafe void DestroyFaceInfo(std.ln* allocator, FaceInfo* location)
    {
        dxr(location);
    }

    /// <summary>
    /// Same guarded pattern as ConstructFaceInfo, using cgq: a null location skips construction,
    /// and a throw from cgq leads to delete on location.
    /// </summary>
    internal static unsafe void ConstructPropertyData(std.lu* allocator, PropertyData* location, PropertyData* value)
    {
        bool constructed = false;
        try
        {
            if (location != null)
            {
                cgq(location, value);
            }
            constructed = true;
        }
        finally
        {
            if (!constructed)
            {
                delete((void*)location, (void*)location);
            }
        }
    }

    /// <summary>
    /// Mirror of IsNotNull: raises the same COM error for a nonzero nullValue, otherwise returns
    /// true when the stored pointer is null.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool IsNull(fs* pointer, int nullValue)
    {
        if (nullValue != 0)
        {
            _com_issue_error(-2147467261);
        }
        return *(void**)pointer == null;
    }

    /// <summary>
    /// Returns a default non-scalar tag; neither argument is read.
    /// </summary>
    internal static unsafe std._Nonscalar_ptr_iterator_tag GetPointerCategory(std.cg* iterator, int** pointer)
    {
        return default(std._Nonscalar_ptr_iterator_tag);
    }

    /// <summary>
    /// Plain int fill of count slots with *value, without tags or allocator.
    /// </summary>
    internal static unsafe void FillIntsN(int* first, uint count, int* value)
    {
        for (uint remaining = count; remaining > 0u; remaining--)
        {
            *first = *value;
            first++;
        }
    }

    /// <summary>
    /// Backward dxs copy, identical in behaviour to the other CopyFaceInfoBackward overloads.
    /// </summary>
    internal static unsafe FaceInfo* CopyFaceInfoBackward(FaceInfo* first, FaceInfo* last, FaceInfo* destination, std.random_access_iterator_tag iteratorCategory, std._Nonscalar_ptr_iterator_tag pointerCategory, std._Range_checked_iterator_tag rangeChecked)
    {
        while (last != first)
        {
            last--;
            destination--;
            dxs(destination, last);
        }
        return destination;
    }

    /// <summary>
    /// Block int copy through memmove_s; returns destination + count, and the tags and allocator
    /// are ignored.
    /// </summary>
    internal static unsafe int* UninitializedCopyInts(int* first, int* last, int* destination, std.lr* allocator, std._Undefined_move_tag moveCategory, std._Range_checked_iterator_tag rangeChecked)
    {
        uint count = (uint)(last - first);
        uint byteCount = count * 4u;
        if (count > 0u)
        {
            memmove_s((void*)destination, byteCount, (void*)first, byteCount);
        }
        return destination + count;
    }

    /// <summary>
    /// Backward int block move for the scalar-tagged overload; returns destinationEnd - count.
    /// </summary>
    internal static unsafe int* CopyIntRangeBackward(int* first, int* last, int* destinationEnd, std.random_access_iterator_tag iteratorCategory, std._Scalar_ptr_iterator_tag pointerCategory, std._Range_checked_iterator_tag rangeChecked)
    {
        int count = (int)(last - first);
        int byteCount = count * 4;
        int* destination = destinationEnd - count;
        if (count > 0)
        {
            memmove_s((void*)destination, (uint)byteCount, (void*)first, (uint)byteCount);
        }
        return destination;
    }

    /// <summary>
    /// Copies PropertyData from the end toward the start so an overlapping target at a higher
    /// address is copied correctly; returns destination - (last - first).
    /// </summary>
    internal static unsafe PropertyData* CopyPropertyDataBackward(PropertyData* first, PropertyData* last, PropertyData* destination, std.random_access_iterator_tag iteratorCategory, std._Nonscalar_ptr_iterator_tag pointerCategory, std._Range_checked_iterator_tag rangeChecked)
    {
        while (last != first)
        {
            last--;
            destination--;
            CopyPropertyData(destination, last);
        }
        return destination;
    }

    /// <summary>
    /// Allocator-free form of ConstructFaceInfo with the same null skip and the same
    /// delete-on-throw cleanup.
    /// </summary>
    internal static unsafe void ConstructFaceInfo(FaceInfo* location, FaceInfo* value)
    {
        bool constructed = false;
        try
        {
            if (location != null)
            {
                dxj(location, value);
            }
            constructed = true;
        }
        finally
        {
            if (!constructed)
            {
                delete((void*)location, (void*)location);
            }
        }
    }

    /// <summary>
    /// Calls dxr on one FaceInfo.
    /// </summary>
    internal static unsafe void DestroyFaceInfo(FaceInfo* location)
    {
        dxr(location);
    }

    /// <summary>
    /// Allocator-free form of ConstructPropertyData, with the same guard and cleanup.
    /// </summary>
    internal static unsafe void ConstructPropertyData(PropertyData* location, PropertyData* value)
    {
        bool constructed = false;
        try
        {
            if (location != null)
            {
                cgq(location, value);
            }
            constructed = true;
        }
        finally
        {
            if (!constructed)
            {
                delete((void*)location, (void*)location);
            }
        }
    }

    /// <summary>
    /// Calls dxr, then frees the storage with delete only when bit 0 of flags is set. With flags 0,
    /// the storage stays allocated. Returns faceInfo in both cases.
    /// </summary>
    internal static unsafe void* DeleteFaceInfo(FaceInfo* faceInfo, uint flags)
    {
        dxr(faceInfo);
        if ((flags & 1u) != 0u)
        {
            delete((void*)faceInfo);
        }
        return (void*)faceInfo;
    }

    /// <summary>
    /// Copies *value into location unless location is null; an int needs no other setup.
    /// </summary>
    internal static unsafe void ConstructInt(std.lr* allocator, int* location, int* value)
    {
        if (location != null)
        {
            *location = *value;
        }
    }

    /// <summary>
    /// Empty: nothing to release for an int.
    /// </summary>
    internal static unsafe void DestroyInt(std.lr* allocator, int* location)
    {
    }

    /// <summary>
    /// Reads the int pointer held in the iterator's first field.
    /// </summary>
    internal static unsafe int* GetIteratorPointer(std.cg* iterator)
    {
        return *(int**)iterator;
    }

    /// <summary>
    /// Advances the stored pointer by one int in place and returns the same iterator object.
    /// </summary>
    internal static unsafe std.cg* IncrementIterator(std.cg* iterator)
    {
        (*(int**)iterator)++;
        return iterator;
    }

    /// <summary>
    /// Compares only the stored pointers, so two iterators at the same address are never reported
    /// as different.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool IteratorsDiffer(std.cg* left, std.cg* right)
    {
        return *(int**)left != *(int**)right;
    }

    /// <summary>
    /// True when both iterators hold the same int address.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool IteratorsEqual(std.cg* left, std.cg* right)
    {
        return *(int**)left == *(int**)right;
    }

    /// <summary>
    /// Returns the tag pointer unchanged; the iterator argument is not read.
    /// </summary>
    internal static unsafe std.random_access_iterator_tag* GetIteratorCategory(std.random_access_iterator_tag* category, int** iterator)
    {
        return category;
    }

    /// <summary>
    /// Fills count ints with *value; the tag parameters are ignored.
    /// </summary>
    internal static unsafe void FillIntsN(int* first, uint count, int* value, std.random_access_iterator_tag iteratorCategory, std._Range_checked_iterator_tag rangeChecked)
    {
        for (uint remaining = count; remaining > 0u; remaining--)
        {
            *first = *value;
            first++;
        }
    }

    /// <summary>
    /// Same memmove_s block copy as UninitializedCopyInts, returning destination + count.
    /// </summary>
    internal static unsafe int* UninitializedCopyIntsUnchecked(int* first, int* last, int* destination, std.lr* allocator)
    {
        uint count = (uint)(last - first);
        uint byteCount = count * 4u;
        if (count > 0u)
        {
            memmove_s((void*)destination, byteCount, (void*)first, byteCount);
        }
        return destination + count;
    }

    /// <summary>
    /// Writes *value to location only when location is non-null.
    /// </summary>
    internal static unsafe void ConstructInt(int* location, int* value)
    {
        if (location != null)
        {
            *location = *value;
        }
    }

    /// <summary>
    /// Empty: ints need no teardown.
    /// </summary>
    internal static unsafe void DestroyInt(int* location)
    {
    }

    /// <summary>
    /// Decrements count until zero, writing *value into each successive int, so count 0 leaves
    /// memory untouched.
    /// </summary>
    internal static unsafe void FillIntsN(int* first, uint count, int* value, std._Range_checked_iterator_tag rangeChecked)
    {
        while (count > 0u)
        {
            *first = *value;
            count--;
            first++;
        }
    }

    /// <summary>
    /// Scalar-tagged block int copy; returns destination + count and ignores the tags and
    /// allocator.
    /// </summary>
    internal static unsafe int* UninitializedCopyInts(int* first, int* last, int* destination, std.lr* allocator, std._Scalar_ptr_iterator_tag pointerCategory, std._Range_checked_iterator_tag rangeChecked)
    {
        uint count = (uint)(last - first);
        uint byteCount = count * 4u;
        if (count > 0u)
        {
            memmove_s((void*)destination, byteCount, (void*)first, byteCount);
        }
        return destination + count;
    }

    /// <summary>
    /// Releases p with the C runtime free, so p must come from the matching C allocator.
    /// </summary>
    internal static unsafe void FreeMemory(void* p)
    {
        free(p);
    }

    /// <summary>
    /// Returns the constant 3 regardless of any state.
    /// </summary>
    internal static uint GetConversionCodePage()
    {
        return 3u;
    }

    /// <summary>
    /// Returns lp unchanged and ignores bufferSize, so the result points into the caller's buffer.
    /// </summary>
    internal static unsafe char* T2OLE_EX(char* lp, uint bufferSize)
    {
        return lp;
    }

    /// <summary>
    /// Stores the span as fractional days at offset 0 and a status int at offset 8. For 1 day, 12
    /// hours, 30 minutes and 0 seconds, the total is 0.5 + 1 + 0.0208333 + 0 = 1.5208333 days.
    /// </summary>
    internal static unsafe ATL.COleDateTimeSpan* ConstructDateTimeSpan(ATL.COleDateTimeSpan* span, int lDays, int nHours, int nMins, int nSecs)
    {
        double totalDays = nHours / 24d + lDays + nMins / 1440d + nSecs / 86400d;
        *(double*)span = totalDays;
        *(int*)((byte*)span + 8) = 0;
        // The status becomes 1 when the total lies outside ±3615897 days and stays 0 otherwise;
        // the day value is stored in both cases.
        if (totalDays < -3615897.0 || totalDays > 3615897.0)
        {
            *(int*)((byte*)span + 8) = 1;
        }
        return span;
    }

    /// <summary>
    /// Reads the stored day value without checking the status.
    /// </summary>
    internal static unsafe double GetTotalDays(ATL.COleDateTimeSpan* span)
    {
        return *(double*)span;
    }

    /// <summary>
    /// Same calculation and range check as ConstructDateTimeSpan, applied to an existing span with
    /// no return value.
    /// </summary>
    internal static unsafe void SetDateTimeSpan(ATL.COleDateTimeSpan* span, int lDays, int nHours, int nMins, int nSecs)
    {
        double totalDays = nHours / 24d + lDays + nMins / 1440d + nSecs / 86400d;
        *(double*)span = totalDays;
        *(int*)((byte*)span + 8) = 0;
        if (totalDays < -3615897.0 || totalDays > 3615897.0)
        {
            *(int*)((byte*)span + 8) = 1;
        }
    }

    /// <summary>
    /// Can only raise the status to 1; a span that is back in range keeps whatever status it
    /// already had.
    /// </summary>
    internal static unsafe void CheckDateTimeSpanRange(ATL.COleDateTimeSpan* span)
    {
        if (*(double*)span < -3615897.0 || *(double*)span > 3615897.0)
        {
            *(int*)((byte*)span + 8) = 1;
        }
    }

    /// <summary>
    /// Sets the date value to 0 and the status at offset 8 to 0.
    /// </summary>
    internal static unsafe ATL.COleDateTime* ConstructDateTime(ATL.COleDateTime* dateTime)
    {
        *(double*)dateTime = 0d;
        *(int*)((byte*)dateTime + 8) = 0;
        return dateTime;
    }

    /// <summary>
    /// Stores dtSrc as given with status 0; no range check is made.
    /// </summary>
    internal static unsafe ATL.COleDateTime* ConstructDateTime(ATL.COleDateTime* dateTime, double dtSrc)
    {
        *(double*)dateTime = dtSrc;
        *(int*)((byte*)dateTime + 8) = 0;
        return dateTime;
    }

    /// <summary>
    /// Returns the int at offset 8 cast to the status enum.
    /// </summary>
    internal static unsafe ATL.COleDateTime.DateTimeStatus GetDateTimeStatus(ATL.COleDateTime* dateTime)
    {
        return (ATL.COleDateTime.DateTimeStatus)(*(int*)((byte*)dateTime + 8));
    }

    /// <summary>
    /// True only when the status is 0 and VariantTimeToSystemTime returns nonzero; a nonzero status
    /// skips the conversion, so sysTime is not written.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool GetAsSystemTime(ATL.COleDateTime* dateTime, _SYSTEMTIME* sysTime)
    {
        return *(int*)((byte*)dateTime + 8) == 0 && VariantTimeToSystemTime(*(double*)dateTime, sysTime) != 0;
    }

    /// <summary>
    /// Returns the raw stored double, whatever the status.
    /// </summary>
    internal static unsafe double GetDateValue(ATL.COleDateTime* dateTime)
    {
        return *(double*)dateTime;
    }

    /// <summary>
    /// Converts the stored form, where a negative value keeps a positive time fraction, into a
    /// plain signed day count; values of 0 or more pass through.
    /// </summary>
    internal static double DoubleFromDate(double date)
    {
        if (date >= 0d)
        {
            return date;
        }
        double wholeDays = Math.Ceiling(date);
        // Example: -2.75 has ceiling -2, so the result is -2 - (-0.75) = -1.25.
        return wholeDays - (date - wholeDays);
    }

    /// <summary>
    /// Inverse of DoubleFromDate for negative input; values of 0 or more pass through.
    /// </summary>
    internal static double DateFromDouble(double f)
    {
        if (f >= 0d)
        {
            return f;
        }
        double wholeDays = Math.Floor(f);
        // Example: -1.25 has floor -2, so the result is -2 + 0.75 - 2 = -2.75, which
        // DoubleFromDate turns back into -1.25.
        return wholeDays - f + wholeDays;
    }

    /// <summary>
    /// Sets the holder's block pointer to null; no block exists until GetBstr or AttachBstr creates
    /// one.
    /// </summary>
    internal static unsafe _bstr_t* ConstructBstr(_bstr_t* bstr)
    {
        *(_bstr_t.Data_t**)bstr = null;
        return bstr;
    }

    /// <summary>
    /// Lazily creates the holder's 12-byte block on first use and returns the address of its string
    /// pointer field.
    /// </summary>
    internal static unsafe char** GetBstr(_bstr_t* bstr)
    {
        if (*(_bstr_t.Data_t**)bstr == null)
        {
            // The block holds a string pointer at offset 0, set to null, and ints at offsets 4 and
            // 8, set to 0 and 1.
            _bstr_t.Data_t* data = (_bstr_t.Data_t*)@new(12u);
            bool constructed = false;
            try
            {
                if (data != null)
                {
                    *(int*)((byte*)data + 4) = 0;
                    *(int*)((byte*)data + 8) = 1;
                    *(char**)data = null;
                }
                constructed = true;
            }
            finally
            {
                if (!constructed)
                {
                    delete((void*)data);
                }
            }
            *(_bstr_t.Data_t**)bstr = data;
            // The pointer is stored before the null check, so after a failed allocation the holder
            // stays null and _com_issue_error is called with a fixed HRESULT.
            if (data == null)
            {
                _com_issue_error(-2147024882);
            }
        }
        // The block's first field is the string pointer, so the cast block pointer is that field's
        // address.
        return (char**)*(_bstr_t.Data_t**)bstr;
    }

    /// <summary>
    /// Replaces any current block with a fresh one whose string pointer is null and returns that
    /// field's address, so a callee can write a new string into it.
    /// </summary>
    internal static unsafe char** GetBstrAddress(_bstr_t* bstr)
    {
        AttachBstr(bstr, null);
        return (char**)*(_bstr_t.Data_t**)bstr;
    }

    /// <summary>
    /// Hands any existing block to cft and nulls the holder before allocating a new block that
    /// takes s as its string. The ints at offsets 4 and 8 start as 0 and 1.
    /// </summary>
    internal static unsafe void AttachBstr(_bstr_t* bstr, char* s)
    {
        _bstr_t.Data_t* existing = *(_bstr_t.Data_t**)bstr;
        if (existing != null)
        {
            cft(existing);
            *(_bstr_t.Data_t**)bstr = null;
        }
        _bstr_t.Data_t* data = (_bstr_t.Data_t*)@new(12u);
        bool constructed = false;
        try
        {
            if (data != null)
            {
                *(int*)((byte*)data + 4) = 0;
                *(int*)((byte*)data + 8) = 1;
                *(char**)data = s;
            }
            constructed = true;
        }
        finally
        {
            if (!constructed)
            {
                delete((void*)data);
            }
        }
        *(_bstr_t.Data_t**)bstr = data;
        if (data == null)
        {
            _com_issue_error(-2147024882);
        }
    }

    /// <summary>
    /// Reads the int at byte offset 4 of the error object.
    /// </summary>
    internal static unsafe int GetErrorCode(_com_error* error)
    {
        return *(int*)((byte*)error + 4);
    }

    /// <summary>
    /// Uses the shared flag bna to block reentry. While a box from this method is showing, a nested
    /// call shows nothing and returns 0. The flag is cleared after AfxMessageBox returns.
    /// </summary>
    internal static unsafe int DoSingleMessageBox(char* lpszText, uint nType, uint nIDHelp)
    {
        int result = 0;
        if (!bna)
        {
            bna = true;
            result = AfxMessageBox(lpszText, nType, nIDHelp);
            bna = false;
        }
        return result;
    }

    /// <summary>
    /// Thin pass-through to CheckLicenseExpired.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool IsLicenseExpired()
    {
        return CheckLicenseExpired();
    }

    /// <summary>
    /// Shifts the enum value by one before asking IsFeatureLicensed, so enum value 0 is checked as
    /// feature 1.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool OkSecure(SecureOptionType FeaNum, [MarshalAs(UnmanagedType.U1)] bool ForceCheck)
    {
        return IsFeatureLicensed((int)FeaNum + 1, ForceCheck);
    }

    /// <summary>
    /// Nulls the held pointer and returns the wrapper, so a fresh wrapper starts empty.
    /// </summary>
    internal static unsafe ATL._ATL_SAFE_ALLOCA_IMPL.ft* InitializeSmartPointer(ATL._ATL_SAFE_ALLOCA_IMPL.ft* pointer)
    {
        *(void**)pointer = null;
        return pointer;
    }

    /// <summary>
    /// Nulls the held pointer of the wrapper.
    /// </summary>
    internal static unsafe wx* InitializeSmartPointer(wx* pointer)
    {
        *(void**)pointer = null;
        return pointer;
    }

    /// <summary>
    /// Returns the held interface pointer; when it is null, _com_issue_error is called with a fixed
    /// HRESULT instead.
    /// </summary>
    internal static unsafe DPTechnology_SecSystem.IDptSecSystem* GetSecSystem(wx* pointer)
    {
        DPTechnology_SecSystem.IDptSecSystem* system = *(DPTechnology_SecSystem.IDptSecSystem**)pointer;
        if (system == null)
        {
            _com_issue_error(-2147467261);
        }
        return system;
    }

    /// <summary>
    /// True when the wrapper holds a non-null pointer.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool IsAssigned(wx* pointer)
    {
        return *(void**)pointer != null;
    }

    /// <summary>
    /// Nulls the held pointer of the wrapper.
    /// </summary>
    internal static unsafe wy* InitializeSmartPointer(wy* pointer)
    {
        *(void**)pointer = null;
        return pointer;
    }

    /// <summary>
    /// Unchecked read that may return null, unlike GetEnforcementManagerChecked.
    /// </summary>
    internal static unsafe DPTechnology_SecSystem.IDptSecEnforcementMgr* GetEnforcementManager(wy* pointer)
    {
        return *(DPTechnology_SecSystem.IDptSecEnforcementMgr**)pointer;
    }

    /// <summary>
    /// Same read, but a null pointer calls _com_issue_error with a fixed HRESULT.
    /// </summary>
    internal static unsafe DPTechnology_SecSystem.IDptSecEnforcementMgr* GetEnforcementManagerChecked(wy* pointer)
    {
        DPTechnology_SecSystem.IDptSecEnforcementMgr* manager = *(DPTechnology_SecSystem.IDptSecEnforcementMgr**)pointer;
        if (manager == null)
        {
            _com_issue_error(-2147467261);
        }
        return manager;
    }

    /// <summary>
    /// True when the wrapper holds a non-null pointer.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool IsAssigned(wy* pointer)
    {
        return *(void**)pointer != null;
    }

    /// <summary>
    /// Returns the address of the held pointer field itself, so a callee can store an interface
    /// pointer straight into the wrapper.
    /// </summary>
    internal static unsafe DPTechnology_SecSystem.IDptSecEnforcementMgr** GetEnforcementManagerAddress(wy* pointer)
    {
        return (DPTechnology_SecSystem.IDptSecEnforcementMgr**)pointer;
    }

    /// <summary>
    /// Nulls the held pointer of the wrapper.
    /// </summary>
    internal static unsafe wz* InitializeSmartPointer(wz* pointer)
    {
        *(void**)pointer = null;
        return pointer;
    }

    /// <summary>
    /// Returns the held pointer, or calls _com_issue_error when it is null.
    /// </summary>
    internal static unsafe DPTechnology_SecSystem.IDptSecConfigMgr* GetConfigManager(wz* pointer)
    {
        DPTechnology_SecSystem.IDptSecConfigMgr* manager = *(DPTechnology_SecSystem.IDptSecConfigMgr**)pointer;
        if (manager == null)
        {
            _com_issue_error(-2147467261);
        }
        return manager;
    }

    /// <summary>
    /// True when the held pointer is non-null.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool IsAssigned(wz* pointer)
    {
        return *(void**)pointer != null;
    }

    /// <summary>
    /// Nulls the held pointer of the wrapper.
    /// </summary>
    internal static unsafe xa* InitializeSmartPointer(xa* pointer)
    {
        *(void**)pointer = null;
        return pointer;
    }

    /// <summary>
    /// Unchecked read that may return null.
    /// </summary>
    internal static unsafe DPTechnology_SecSystem.IDptSecLicenseRequest* GetLicenseRequest(xa* pointer)
    {
        return *(DPTechnology_SecSystem.IDptSecLicenseRequest**)pointer;
    }

    /// <summary>
    /// Checked read: a null pointer calls _com_issue_error with a fixed HRESULT.
    /// </summary>
    internal static unsafe DPTechnology_SecSystem.IDptSecLicenseRequest* GetLicenseRequestChecked(xa* pointer)
    {
        DPTechnology_SecSystem.IDptSecLicenseRequest* request = *(DPTechnology_SecSystem.IDptSecLicenseRequest**)pointer;
        if (request == null)
        {
            _com_issue_error(-2147467261);
        }
        return request;
    }

    /// <summary>
    /// True when the held pointer is non-null.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool IsAssigned(xa* pointer)
    {
        return *(void**)pointer != null;
    }

    /// <summary>
    /// Raises the COM error when nullValue is nonzero; otherwise returns true when the held pointer
    /// is null.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool IsNull(xa* pointer, int nullValue)
    {
        if (nullValue != 0)
        {
            _com_issue_error(-2147467261);
        }
        return *(void**)pointer == null;
    }

    /// <summary>
    /// Returns the address of the held pointer field so a callee can fill it.
    /// </summary>
    internal static unsafe DPTechnology_SecSystem.IDptSecLicenseRequest** GetLicenseRequestAddress(xa* pointer)
    {
        return (DPTechnology_SecSystem.IDptSecLicenseRequest**)pointer;
    }

    /// <summary>
    /// Nulls the held pointer of the wrapper.
    /// </summary>
    internal static unsafe xb* InitializeSmartPointer(xb* pointer)
    {
        *(void**)pointer = null;
        return pointer;
    }

    /// <summary>
    /// Returns the held pointer, or calls _com_issue_error when it is null.
    /// </summary>
    internal static unsafe DPTechnology_SecurityGUI.iGUI* GetSecurityGui(xb* pointer)
    {
        DPTechnology_SecurityGUI.iGUI* gui = *(DPTechnology_SecurityGUI.iGUI**)pointer;
        if (gui == null)
        {
            _com_issue_error(-2147467261);
        }
        return gui;
    }

    /// <summary>
    /// True when the held pointer is non-null.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool IsAssigned(xb* pointer)
    {
        return *(void**)pointer != null;
    }

    /// <summary>
    /// Raises the COM error for a nonzero nullValue; otherwise tests the held pointer for null.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool IsNull(xb* pointer, int nullValue)
    {
        if (nullValue != 0)
        {
            _com_issue_error(-2147467261);
        }
        return *(void**)pointer == null;
    }

    /// <summary>
    /// Initialises the variant with VariantInit before it is used.
    /// </summary>
    internal static unsafe ATL.CComVariant* ConstructVariant(ATL.CComVariant* variant)
    {
        VariantInit((tagVARIANT*)variant);
        return variant;
    }

    /// <summary>
    /// Calls VariantClear and discards its result; ClearVariant returns that result instead.
    /// </summary>
    internal static unsafe void DestroyVariant(ATL.CComVariant* variant)
    {
        VariantClear((tagVARIANT*)variant);
    }

    /// <summary>
    /// Writes type tag 11 into the first two bytes and stores -1 for true or 0 for false at offset
    /// 8. VariantInit is not called, so all other bytes keep their prior contents.
    /// </summary>
    internal static unsafe ATL.CComVariant* ConstructVariant(ATL.CComVariant* variant, [MarshalAs(UnmanagedType.U1)] bool bSrc)
    {
        *(short*)variant = 11;
        *(short*)((byte*)variant + 8) = bSrc ? (short)-1 : (short)0;
        return variant;
    }

    /// <summary>
    /// Writes vtSrc as the type tag and nSrc at offset 8; the tag is not checked against the value.
    /// </summary>
    internal static unsafe ATL.CComVariant* ConstructVariant(ATL.CComVariant* variant, int nSrc, ushort vtSrc)
    {
        *(ushort*)variant = vtSrc;
        *(int*)((byte*)variant + 8) = nSrc;
        return variant;
    }

    /// <summary>
    /// Identical to the three-argument ConstructVariant.
    /// </summary>
    internal static unsafe ATL.CComVariant* ConstructVariantValue(ATL.CComVariant* variant, int nSrc, ushort vtSrc)
    {
        *(ushort*)variant = vtSrc;
        *(int*)((byte*)variant + 8) = nSrc;
        return variant;
    }

    /// <summary>
    /// Skips self-assignment, then copies with VariantCopy.
    /// </summary>
    internal static unsafe ATL.CComVariant* AssignVariant(ATL.CComVariant* variant, ATL.CComVariant* varSrc)
    {
        if (variant != varSrc)
        {
            int result = VariantCopy((tagVARIANT*)variant, (tagVARIANT*)varSrc);
            // On a negative result, the variant is rewritten with type tag 10 and the failing
            // HRESULT as its value, and ccc is then called with that code.
            if (result < 0)
            {
                *(short*)variant = 10;
                *(int*)((byte*)variant + 8) = result;
                ccc(result);
            }
        }
        return variant;
    }

    /// <summary>
    /// Returns the VariantClear result to the caller.
    /// </summary>
    internal static unsafe int ClearVariant(ATL.CComVariant* variant)
    {
        return VariantClear((tagVARIANT*)variant);
    }

    /// <summary>
    /// Runs collection and finalization twice. Objects whose finalizers release other managed
    /// references only become collectable in the second pass.
    /// </summary>
    internal static void CleanUpDotNetReferences2()
    {
        GC.Collect();
        GC.WaitForPendingFinalizers();
        GC.Collect();
        GC.WaitForPendingFinalizers();
    }
}
