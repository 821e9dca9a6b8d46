''' <summary>
''' This is the root interface to external browser DLL's.  An external DB browser
'''  is a DLL that can be called to find a part.  This is called from DISCPLUND.exe
'''  when the user clicks on the "External Browser" command.  
''' The process of calling is as follows:
''' 1. The Tool Browser DLL is loaded and a Class with the Namespace "BRIVORIO.CYBERIOToolBrowser.ToolBrowser"
'''   and the Interface "iExternalBrowser" is created.
''' 2.  Then the function "GetTool" is called from the DLL and returns an instance of ITool.
'''     3.  This brings up the initial selector where the user picks from the available External Databases
''' 4. After picking a database, then function iExternalBrowser.GetTool() is called again 
'''   and returns the tool shown in the selection.
''' </summary>
Public Interface iExternalBrowser

    ''' <summary>
    ''' Returns Object, so the caller must cast the result. According to the summary, the same call
    ''' first brings up the database selector, then returns the chosen tool.
    ''' </summary>
    Function GetTool() As Object

End Interface
