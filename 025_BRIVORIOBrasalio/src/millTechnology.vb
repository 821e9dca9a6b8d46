' Sets up tool technology classes for several milling tool kinds. Each class derives from
' BaseTech, overrides the same four hooks, and adds public parameterless subs whose names are CL
' plus a number. Only the end mill class has bodies. Its DoDefaults passes the instance to Tooling
' for orientation and tool-change movement. CL842 and CL1770 to CL1772 repeat parts of that work
' one at a time, and CL101 and CL121 copy a technology value between two entries. Every member of
' the other classes is empty, so the classes share no state and each acts only on its own instance
' through Me, Technology and SetValue.
Imports ValvaFen
Imports EspritConstants
Imports EspritConstants.CSECTION
Imports EspritTechTools


Partial Public Class espToolMillEndMill_155
    Inherits BaseTech

    ''' <summary>
    ''' Empty override, so this hook adds no step for the end mill. In this class only DoDefaults
    ''' and the CL subs that call Tooling or SetValue change anything.
    ''' </summary>
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub
    ''' <summary>
    ''' Both Tooling calls receive Me, so they read and write this instance's own technology.
    ''' Orientation is computed first and tool-change movement second; CL842 and CL1770 to CL1772
    ''' later rerun pieces of this same work without repeating the whole default pass.
    ''' </summary>
    Public Overrides Sub DoDefaults()
        Tooling.CalculateMillOrientation(Me)
        Tooling.MillToolChangeMovement(Me)
    End Sub
    ''' <summary>
    ''' Reruns only the orientation step of DoDefaults. The tool-change movement computed there is
    ''' not recalculated here; it changes only through DoDefaults or the per-axis subs CL1770 to
    ''' CL1772.
    ''' </summary>
    Public Sub CL842()
        Tooling.CalculateMillOrientation(Me)
    End Sub

    ''' <summary>
    ''' Empty in this class, as in every other class in this document.
    ''' </summary>
    Public Sub CL214()
    End Sub

    ''' <summary>
    ''' Copies the current value of entry "101" into entry 121. For example, if entry 101 holds 12
    ''' when this runs, entry 121 becomes 12. CL121 does the reverse, so whichever of the pair runs
    ''' last decides the value both entries share.
    ''' </summary>
    Public Sub CL101()
        SetValue(121, Technology("101").Value)
    End Sub

    ''' <summary>
    ''' Mirror of CL101: reads entry "121" and writes it into entry 101. For example, 8 in entry 121
    ''' makes entry 101 become 8. The lookup is by string key while SetValue takes the number.
    ''' </summary>
    Public Sub CL121()
        SetValue(101, Technology("121").Value)
    End Sub

    Public Sub CL1091()
    End Sub

    Public Sub CL1090()
    End Sub

    Public Sub CL1089()
    End Sub

    Public Sub CL7()
    End Sub

    Public Sub CL857()
    End Sub

    Public Sub CL856()
    End Sub

    Public Sub CL853()
    End Sub

    Public Sub CL851()
    End Sub

    Public Sub CL852()
    End Sub

    Public Sub CL850()
    End Sub

    Public Sub CL860()
    End Sub

    Public Sub CL2524()
    End Sub

    Public Sub CL2522()
    End Sub

    Public Sub CL2521()
    End Sub

    Public Sub CL2520()
    End Sub

    Public Sub CL2546()
    End Sub

    Public Sub CL110()
    End Sub

    Public Sub CL111()
    End Sub

    Public Sub CL103()
    End Sub

    Public Sub CL105()
    End Sub

    ''' <summary>
    ''' CL1751 to CL1760 are empty here. Among the 17xx subs, only CL1770, CL1771 and CL1772 have
    ''' bodies in this class.
    ''' </summary>
    Public Sub CL1759()
    End Sub

    Public Sub CL1758()
    End Sub

    Public Sub CL1757()
    End Sub

    Public Sub CL1756()
    End Sub

    Public Sub CL1755()
    End Sub

    Public Sub CL1754()
    End Sub

    Public Sub CL1753()
    End Sub

    Public Sub CL1752()
    End Sub

    Public Sub CL1751()
    End Sub

    Public Sub CL127()
    End Sub

    Public Sub CL1760()
    End Sub

    ''' <summary>
    ''' Calls the Z helper only; X and Y come from CL1772's neighbours CL1771 and CL1770. Running
    ''' one of the three does not call the other two.
    ''' </summary>
    Public Sub CL1772()
        Tooling.CalculateMillToolChangeMovementZ(Me)
    End Sub

    ''' <summary>
    ''' Calls only the Y helper of Tooling on this instance; X and Z are handled by CL1770 and
    ''' CL1772.
    ''' </summary>
    Public Sub CL1771()
        Tooling.CalculateMillToolChangeMovementY(Me)
    End Sub

    ''' <summary>
    ''' Calls only the X helper of Tooling on this instance. Together with CL1771 and CL1772, it
    ''' lets one axis be recomputed without a full DoDefaults pass.
    ''' </summary>
    Public Sub CL1770()
        Tooling.CalculateMillToolChangeMovementX(Me)
    End Sub

    Public Sub CL159()
    End Sub

    Public Sub CL158()
    End Sub

    Public Sub CL157()
    End Sub

    Public Sub CL420()
    End Sub

    Public Sub CL171()
    End Sub

    Public Sub CL195()
    End Sub

    Public Sub CL498()
    End Sub

    Public Sub CL526()
    End Sub

    Public Sub CL813()
    End Sub

    Public Sub CL1356()
    End Sub

End Class

''' <summary>
''' Has every CL sub name the end mill class has, plus CL2535, CL2537 to CL2540 and CL2542 to
''' CL2544, which appear only in this class. All members here, hooks included, are empty.
''' </summary>
Public Class espToolMillFaceMill_164
    Inherits BaseTech

    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    ''' <summary>
    ''' Empty, so defaults for this tool make no Tooling orientation or tool-change movement call,
    ''' unlike the end mill's DoDefaults.
    ''' </summary>
    Public Overrides Sub DoDefaults()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    Public Sub CL1091()
    End Sub

    Public Sub CL1090()
    End Sub

    Public Sub CL1089()
    End Sub

    Public Sub CL7()
    End Sub

    Public Sub CL842()
    End Sub

    Public Sub CL853()
    End Sub

    Public Sub CL857()
    End Sub

    Public Sub CL856()
    End Sub

    Public Sub CL851()
    End Sub

    Public Sub CL852()
    End Sub

    Public Sub CL850()
    End Sub

    Public Sub CL860()
    End Sub

    Public Sub CL2524()
    End Sub

    Public Sub CL2522()
    End Sub

    Public Sub CL2521()
    End Sub

    Public Sub CL2520()
    End Sub

    ''' <summary>
    ''' CL2535 to CL2544 appear in no other class here and have no body. Adding work for them
    ''' affects only face mill instances.
    ''' </summary>
    Public Sub CL2542()
    End Sub

    Public Sub CL2540()
    End Sub

    Public Sub CL2539()
    End Sub

    Public Sub CL2538()
    End Sub

    Public Sub CL2537()
    End Sub

    Public Sub CL2543()
    End Sub

    Public Sub CL2535()
    End Sub

    Public Sub CL2546()
    End Sub

    Public Sub CL111()
    End Sub

    Public Sub CL110()
    End Sub

    Public Sub CL103()
    End Sub

    Public Sub CL2544()
    End Sub

    Public Sub CL105()
    End Sub

    ''' <summary>
    ''' Empty, as is CL121, so for this tool entries 101 and 121 are not copied into each other as
    ''' they are in the end mill class.
    ''' </summary>
    Public Sub CL101()
    End Sub

    Public Sub CL1759()
    End Sub

    Public Sub CL1758()
    End Sub

    Public Sub CL1757()
    End Sub

    Public Sub CL1756()
    End Sub

    Public Sub CL1755()
    End Sub

    Public Sub CL1754()
    End Sub

    Public Sub CL1753()
    End Sub

    Public Sub CL1752()
    End Sub

    Public Sub CL1751()
    End Sub

    Public Sub CL127()
    End Sub

    Public Sub CL121()
    End Sub

    Public Sub CL1760()
    End Sub

    ''' <summary>
    ''' CL1770 to CL1772 are empty here, so no axis of the tool-change movement is recomputed
    ''' through these subs for a face mill.
    ''' </summary>
    Public Sub CL1772()
    End Sub

    Public Sub CL1771()
    End Sub

    Public Sub CL1770()
    End Sub

    Public Sub CL159()
    End Sub

    Public Sub CL158()
    End Sub

    Public Sub CL157()
    End Sub

    Public Sub CL420()
    End Sub

    Public Sub CL171()
    End Sub

    Public Sub CL195()
    End Sub

    Public Sub CL214()
    End Sub

    Public Sub CL498()
    End Sub

    Public Sub CL526()
    End Sub

    Public Sub CL813()
    End Sub

    Public Sub CL1356()
    End Sub

End Class

''' <summary>
''' Carries the same set of CL sub names as the end mill class, in a different order, but every body
''' is empty. No orientation, tool-change movement or 101/121 copying happens through these members.
''' </summary>
Public Class espToolMillReamer_161
    Inherits BaseTech

    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    ''' <summary>
    ''' Empty, unlike the end mill's DoDefaults, which calls two Tooling helpers.
    ''' </summary>
    Public Overrides Sub DoDefaults()
    End Sub

    Public Sub CL1091()
    End Sub

    Public Sub CL1090()
    End Sub

    Public Sub CL1089()
    End Sub

    Public Sub CL7()
    End Sub

    Public Sub CL842()
    End Sub

    Public Sub CL857()
    End Sub

    Public Sub CL856()
    End Sub

    Public Sub CL853()
    End Sub

    Public Sub CL851()
    End Sub

    Public Sub CL852()
    End Sub

    Public Sub CL850()
    End Sub

    Public Sub CL860()
    End Sub

    Public Sub CL2524()
    End Sub

    Public Sub CL2522()
    End Sub

    Public Sub CL2521()
    End Sub

    Public Sub CL2520()
    End Sub

    Public Sub CL2546()
    End Sub

    Public Sub CL110()
    End Sub

    Public Sub CL111()
    End Sub

    Public Sub CL103()
    End Sub

    Public Sub CL105()
    End Sub

    ''' <summary>
    ''' Empty, so here a value in entry 101 stays separate from entry 121. The end mill keeps the
    ''' two equal through CL101 and CL121.
    ''' </summary>
    Public Sub CL101()
    End Sub

    Public Sub CL1759()
    End Sub

    Public Sub CL1758()
    End Sub

    Public Sub CL1757()
    End Sub

    Public Sub CL1756()
    End Sub

    Public Sub CL1755()
    End Sub

    Public Sub CL1754()
    End Sub

    Public Sub CL1753()
    End Sub

    Public Sub CL1752()
    End Sub

    Public Sub CL1751()
    End Sub

    Public Sub CL127()
    End Sub

    Public Sub CL121()
    End Sub

    Public Sub CL1760()
    End Sub

    Public Sub CL1772()
    End Sub

    Public Sub CL1771()
    End Sub

    Public Sub CL1770()
    End Sub

    Public Sub CL159()
    End Sub

    Public Sub CL158()
    End Sub

    Public Sub CL157()
    End Sub

    Public Sub CL420()
    End Sub

    Public Sub CL171()
    End Sub

    Public Sub CL195()
    End Sub

    Public Sub CL214()
    End Sub

    Public Sub CL498()
    End Sub

    Public Sub CL526()
    End Sub

    Public Sub CL813()
    End Sub

    Public Sub CL1356()
    End Sub

End Class

''' <summary>
''' Has the end mill's CL names plus CL2532 to CL2534, CL370, CL372 and CL399. CL2532 to CL2534,
''' CL372 and CL399 appear only in this class. All bodies are empty.
''' </summary>
Public Class espToolMillSlotMill_393
    Inherits BaseTech

    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    Public Overrides Sub DoDefaults()
    End Sub

    Public Sub CL1091()
    End Sub

    Public Sub CL1090()
    End Sub

    Public Sub CL1089()
    End Sub

    Public Sub CL7()
    End Sub

    Public Sub CL842()
    End Sub

    Public Sub CL853()
    End Sub

    Public Sub CL857()
    End Sub

    Public Sub CL856()
    End Sub

    Public Sub CL851()
    End Sub

    Public Sub CL852()
    End Sub

    Public Sub CL850()
    End Sub

    Public Sub CL860()
    End Sub

    Public Sub CL2524()
    End Sub

    Public Sub CL2522()
    End Sub

    Public Sub CL2521()
    End Sub

    Public Sub CL2520()
    End Sub

    ''' <summary>
    ''' CL2532, CL2533 and CL2534 appear only in the slot mill class and are empty.
    ''' </summary>
    Public Sub CL2532()
    End Sub

    Public Sub CL2534()
    End Sub

    Public Sub CL2533()
    End Sub

    Public Sub CL2546()
    End Sub

    Public Sub CL110()
    End Sub

    ''' <summary>
    ''' CL370 also appears in the taper radius end mill and undercut mill classes, empty in all
    ''' three. CL372 and CL399 exist only here.
    ''' </summary>
    Public Sub CL370()
    End Sub

    Public Sub CL372()
    End Sub

    Public Sub CL111()
    End Sub

    Public Sub CL103()
    End Sub

    Public Sub CL105()
    End Sub

    Public Sub CL101()
    End Sub

    Public Sub CL399()
    End Sub

    Public Sub CL1759()
    End Sub

    Public Sub CL1758()
    End Sub

    Public Sub CL1757()
    End Sub

    Public Sub CL1756()
    End Sub

    Public Sub CL1755()
    End Sub

    Public Sub CL1754()
    End Sub

    Public Sub CL1753()
    End Sub

    Public Sub CL1752()
    End Sub

    Public Sub CL1751()
    End Sub

    Public Sub CL127()
    End Sub

    Public Sub CL121()
    End Sub

    Public Sub CL1760()
    End Sub

    Public Sub CL1772()
    End Sub

    Public Sub CL1771()
    End Sub

    Public Sub CL1770()
    End Sub

    Public Sub CL159()
    End Sub

    Public Sub CL158()
    End Sub

    Public Sub CL157()
    End Sub

    Public Sub CL420()
    End Sub

    Public Sub CL171()
    End Sub

    Public Sub CL195()
    End Sub

    Public Sub CL214()
    End Sub

    Public Sub CL498()
    End Sub

    Public Sub CL526()
    End Sub

    Public Sub CL813()
    End Sub

    Public Sub CL1356()
    End Sub

End Class

''' <summary>
''' Has the end mill's CL names plus CL108, CL491 and CL1856. CL108 and CL1856 are shared only with
''' the thread mill class, and CL491 appears only here. Every member is empty.
''' </summary>
Public Class espToolMillTap_160
    Inherits BaseTech

    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    Public Overrides Sub DoDefaults()
    End Sub

    Public Sub CL1091()
    End Sub

    Public Sub CL1090()
    End Sub

    Public Sub CL1089()
    End Sub

    Public Sub CL7()
    End Sub

    Public Sub CL842()
    End Sub

    Public Sub CL857()
    End Sub

    Public Sub CL856()
    End Sub

    Public Sub CL853()
    End Sub

    Public Sub CL851()
    End Sub

    Public Sub CL852()
    End Sub

    Public Sub CL850()
    End Sub

    Public Sub CL860()
    End Sub

    Public Sub CL2524()
    End Sub

    Public Sub CL2522()
    End Sub

    Public Sub CL2521()
    End Sub

    Public Sub CL2520()
    End Sub

    ''' <summary>
    ''' Empty; CL108 exists in this class and the thread mill class only.
    ''' </summary>
    Public Sub CL108()
    End Sub

    Public Sub CL2546()
    End Sub

    Public Sub CL110()
    End Sub

    Public Sub CL103()
    End Sub

    Public Sub CL111()
    End Sub

    Public Sub CL105()
    End Sub

    Public Sub CL101()
    End Sub

    Public Sub CL1759()
    End Sub

    Public Sub CL1758()
    End Sub

    Public Sub CL1757()
    End Sub

    Public Sub CL1756()
    End Sub

    Public Sub CL1755()
    End Sub

    Public Sub CL1754()
    End Sub

    Public Sub CL1753()
    End Sub

    Public Sub CL1752()
    End Sub

    Public Sub CL1751()
    End Sub

    Public Sub CL127()
    End Sub

    Public Sub CL121()
    End Sub

    Public Sub CL1760()
    End Sub

    Public Sub CL1772()
    End Sub

    Public Sub CL1771()
    End Sub

    Public Sub CL1770()
    End Sub

    Public Sub CL159()
    End Sub

    Public Sub CL158()
    End Sub

    Public Sub CL157()
    End Sub

    Public Sub CL420()
    End Sub

    Public Sub CL171()
    End Sub

    Public Sub CL195()
    End Sub

    ''' <summary>
    ''' CL491 appears in no other class in this document and has no body.
    ''' </summary>
    Public Sub CL491()
    End Sub

    Public Sub CL214()
    End Sub

    ''' <summary>
    ''' CL1856 is also declared, empty, in the thread mill class.
    ''' </summary>
    Public Sub CL1856()
    End Sub

    Public Sub CL498()
    End Sub

    Public Sub CL526()
    End Sub

    Public Sub CL813()
    End Sub

    Public Sub CL1356()
    End Sub

End Class

''' <summary>
''' Has the end mill's CL names plus CL284, CL858 and CL370. CL284 and CL858 appear only in this
''' class. Every hook and sub is empty.
''' </summary>
Public Class espToolMillTaperRadiusEndMill_265
    Inherits BaseTech

    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    Public Overrides Sub DoDefaults()
    End Sub

    ''' <summary>
    ''' CL284 appears only in this class and is empty.
    ''' </summary>
    Public Sub CL284()
    End Sub

    Public Sub CL1091()
    End Sub

    Public Sub CL1090()
    End Sub

    Public Sub CL1089()
    End Sub

    Public Sub CL7()
    End Sub

    Public Sub CL842()
    End Sub

    Public Sub CL857()
    End Sub

    Public Sub CL856()
    End Sub

    ''' <summary>
    ''' CL858 sits beside CL850 to CL860, which every class in this document declares; it is
    ''' declared only here.
    ''' </summary>
    Public Sub CL858()
    End Sub

    Public Sub CL853()
    End Sub

    Public Sub CL851()
    End Sub

    Public Sub CL852()
    End Sub

    Public Sub CL850()
    End Sub

    Public Sub CL860()
    End Sub

    Public Sub CL2524()
    End Sub

    Public Sub CL2522()
    End Sub

    Public Sub CL2521()
    End Sub

    Public Sub CL2520()
    End Sub

    Public Sub CL2546()
    End Sub

    Public Sub CL110()
    End Sub

    Public Sub CL370()
    End Sub

    Public Sub CL103()
    End Sub

    Public Sub CL111()
    End Sub

    Public Sub CL105()
    End Sub

    Public Sub CL101()
    End Sub

    Public Sub CL1759()
    End Sub

    Public Sub CL1758()
    End Sub

    Public Sub CL1757()
    End Sub

    Public Sub CL1756()
    End Sub

    Public Sub CL1755()
    End Sub

    Public Sub CL1754()
    End Sub

    Public Sub CL1753()
    End Sub

    Public Sub CL1752()
    End Sub

    Public Sub CL1751()
    End Sub

    Public Sub CL127()
    End Sub

    Public Sub CL121()
    End Sub

    Public Sub CL1760()
    End Sub

    Public Sub CL1772()
    End Sub

    Public Sub CL1771()
    End Sub

    Public Sub CL1770()
    End Sub

    Public Sub CL159()
    End Sub

    Public Sub CL158()
    End Sub

    Public Sub CL157()
    End Sub

    Public Sub CL420()
    End Sub

    Public Sub CL171()
    End Sub

    Public Sub CL195()
    End Sub

    Public Sub CL214()
    End Sub

    Public Sub CL498()
    End Sub

    Public Sub CL526()
    End Sub

    Public Sub CL813()
    End Sub

    Public Sub CL1356()
    End Sub

End Class

''' <summary>
''' Has the end mill's CL names plus CL2530, CL2531, CL108 and CL1856. CL2530 and CL2531 appear only
''' here. All members are empty.
''' </summary>
Public Class espToolMillThreadMill_269
    Inherits BaseTech

    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    Public Overrides Sub DoDefaults()
    End Sub

    Public Sub CL1091()
    End Sub

    Public Sub CL1090()
    End Sub

    Public Sub CL1089()
    End Sub

    Public Sub CL7()
    End Sub

    Public Sub CL842()
    End Sub

    Public Sub CL857()
    End Sub

    Public Sub CL856()
    End Sub

    Public Sub CL853()
    End Sub

    Public Sub CL851()
    End Sub

    Public Sub CL852()
    End Sub

    Public Sub CL850()
    End Sub

    Public Sub CL860()
    End Sub

    Public Sub CL2524()
    End Sub

    Public Sub CL2522()
    End Sub

    Public Sub CL2521()
    End Sub

    Public Sub CL2520()
    End Sub

    ''' <summary>
    ''' CL2530 and CL2531 appear only in the thread mill class and have no body.
    ''' </summary>
    Public Sub CL2531()
    End Sub

    Public Sub CL2530()
    End Sub

    Public Sub CL108()
    End Sub

    Public Sub CL2546()
    End Sub

    Public Sub CL110()
    End Sub

    Public Sub CL111()
    End Sub

    Public Sub CL103()
    End Sub

    Public Sub CL105()
    End Sub

    Public Sub CL101()
    End Sub

    Public Sub CL1759()
    End Sub

    Public Sub CL1758()
    End Sub

    Public Sub CL1757()
    End Sub

    Public Sub CL1756()
    End Sub

    Public Sub CL1755()
    End Sub

    Public Sub CL1754()
    End Sub

    Public Sub CL1753()
    End Sub

    Public Sub CL1752()
    End Sub

    Public Sub CL1751()
    End Sub

    Public Sub CL127()
    End Sub

    Public Sub CL121()
    End Sub

    Public Sub CL1760()
    End Sub

    Public Sub CL1772()
    End Sub

    Public Sub CL1771()
    End Sub

    Public Sub CL1770()
    End Sub

    Public Sub CL159()
    End Sub

    Public Sub CL158()
    End Sub

    Public Sub CL157()
    End Sub

    Public Sub CL420()
    End Sub

    Public Sub CL171()
    End Sub

    Public Sub CL195()
    End Sub

    Public Sub CL214()
    End Sub

    Public Sub CL1856()
    End Sub

    Public Sub CL498()
    End Sub

    Public Sub CL526()
    End Sub

    Public Sub CL813()
    End Sub

    Public Sub CL1356()
    End Sub

End Class

''' <summary>
''' Has the end mill's CL names plus CL370, which it shares with the slot mill and taper radius end
''' mill classes. Every member is empty, including DoDefaults, so no Tooling call runs for this tool
''' through these members.
''' </summary>
Public Class espToolMillUndercutMill_501
    Inherits BaseTech

    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    Public Overrides Sub DoDefaults()
    End Sub

    Public Sub CL1091()
    End Sub

    Public Sub CL1090()
    End Sub

    Public Sub CL1089()
    End Sub

    Public Sub CL7()
    End Sub

    Public Sub CL842()
    End Sub

    Public Sub CL857()
    End Sub

    Public Sub CL856()
    End Sub

    Public Sub CL853()
    End Sub

    Public Sub CL851()
    End Sub

    Public Sub CL852()
    End Sub

    Public Sub CL850()
    End Sub

    Public Sub CL860()
    End Sub

    Public Sub CL2524()
    End Sub

    Public Sub CL2522()
    End Sub

    Public Sub CL2521()
    End Sub

    Public Sub CL2520()
    End Sub

    Public Sub CL2546()
    End Sub

    Public Sub CL111()
    End Sub

    Public Sub CL110()
    End Sub

    ''' <summary>
    ''' Empty, as in the other two classes that declare CL370.
    ''' </summary>
    Public Sub CL370()
    End Sub

    Public Sub CL103()
    End Sub

    Public Sub CL105()
    End Sub

    Public Sub CL101()
    End Sub

    Public Sub CL1759()
    End Sub

    Public Sub CL1758()
    End Sub

    Public Sub CL1757()
    End Sub

    Public Sub CL1756()
    End Sub

    Public Sub CL1755()
    End Sub

    Public Sub CL1754()
    End Sub

    Public Sub CL1753()
    End Sub

    Public Sub CL1752()
    End Sub

    Public Sub CL1751()
    End Sub

    Public Sub CL127()
    End Sub

    Public Sub CL121()
    End Sub

    Public Sub CL1760()
    End Sub

    Public Sub CL1772()
    End Sub

    Public Sub CL1771()
    End Sub

    Public Sub CL1770()
    End Sub

    Public Sub CL159()
    End Sub

    Public Sub CL158()
    End Sub

    Public Sub CL157()
    End Sub

    Public Sub CL420()
    End Sub

    Public Sub CL171()
    End Sub

    Public Sub CL195()
    End Sub

    Public Sub CL214()
    End Sub

    Public Sub CL498()
    End Sub

    Public Sub CL526()
    End Sub

    Public Sub CL813()
    End Sub

    ''' <summary>
    ''' Last sub of the undercut mill class. CL1356 is declared in every class here and is empty in
    ''' each.
    ''' </summary>
    Public Sub CL1356()
    End Sub

End Class
